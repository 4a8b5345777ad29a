' Drives the air-cooled condensing-unit side of the main screen. It refreshes the unit and
' compressor lists for the chosen family and refrigerant, copies the form's inputs into
' gbUnitàCondensantiAria.Prestazioni, and recomputes the condensing temperature from the air inlet
' temperature. Most handlers follow the same path: AcquisizioneSingleInputAirUnit rebuilds the
' cycle, CalcTc refreshes ud_Tc, and CalcolaPerformance runs only under the conditions each
' handler checks. The shared flag GbStart (the same variable as gbStart, since VB names are
' case-insensitive) is held True during bulk control updates, so handlers guarded by it skip
' recalculation. The file also renders the application envelope into a bitmap and handles the
' info, certification and help clicks.
Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "DICHIARAZIONE VARIABILI x MAIN SCREEN"

    'istanza della classe ListWelrevioModels che rappresenta tutte le CARATTERISTICHE delle famiglie di compressori ermetici/semiermetici

    'gestione delle unità di misura
    'variabile che memorizza il numero del compressore che adesso è visualizzato
    'variabile per capire se si sta ancora caricando il programma, in quel caso niente calcolo
    ''' <summary>
    ''' Holds the space-separated tokens of the chosen step text.
    ''' </summary>

#End Region

    ''' <summary>
    ''' Has no Handles clause, so it runs only when called. It rebuilds box_Unit and box_Comp_1 for
    ''' the current family and refrigerant, seeds default inputs from the first compressor, and
    ''' reselects the previously chosen unit by name. Setting box_Unit.SelectedIndex last, after
    ''' GbStart is cleared, lets box_Unit_SelectedIndexChanged run its full recalculation.
    ''' </summary>
    Private Sub box_Refrigerant_Unit_SelectedIndexChanged()

        Dim countr1, CompType As Integer
        Dim tb, ref As String
        ' The selected name must be read before Items.Clear, because clearing drops the selection.
        tb = box_Unit.SelectedItem
        Dim velInde2 As Integer = -1
        ' Held True until near the end, so that the many value assignments below don't trigger
        ' guarded recalculations.
        GbStart = True
        CompType = box_FamilyUnits.SelectedIndex
        ref = box_Refrigerant.SelectedItem
        box_Unit.Items.Clear()

        ' Percorso must be set before CreateList, which builds the unit and compressor lists for
        ' this family and refrigerant.
        gbUnitàCondensantiAria.Percorso = Application.StartupPath & "\DB\"  'TEST PER ISTANZA IN RELEASE!
        gbUnitàCondensantiAria.CreateList(gbFamiglieUnità(CompType), ref, Famiglie)
        gbUnitàCondensantiAria.Compressori.CalcolaNuoviLimiti()
        For countr1 = 0 To gbUnitàCondensantiAria.Count - 1
            ' A duplicated name keeps the last match. With names A, B, A and tb = A, velInde2 ends
            ' as 2.
            If gbUnitàCondensantiAria(countr1).Name = tb Then
                velInde2 = countr1
            End If
            box_Unit.Items.Add(gbUnitàCondensantiAria(countr1).Name)

        Next

        box_Comp_1.Items.Clear()
        For countr1 = 0 To gbUnitàCondensantiAria.Compressori.Count - 1
            ' Compressors are addressed here in "index" mode, by position;
            ' box_Unit_SelectedIndexChanged uses "key" mode instead.
            box_Comp_1.Items.Add(gbUnitàCondensantiAria.Compressori(countr1, "index").CName)
        Next
        ' Default subcooling and superheat inputs come from the first compressor in the list, not
        ' from the unit that ends up selected.
        With gbUnitàCondensantiAria.Compressori(0, "index")
            ' Index 0 of box_SkTk is the case where AcquisizioneSingleInputAirUnit reads ud_Tc and
            ' ud_SC as Tc and SC/Tliq. Any other index makes them TgcOut and Pgc.
            If box_SkTk.SelectedIndex = 0 Then
                ' When Tliq_Ref differs from 999, box_SC goes to index 1, which makes the
                ' acquisition store ud_SC in Tliq. Otherwise index 0 stores it in SC, converted
                ' through gbUM(6).
                If .Tliq_Ref <> 999 Then
                    box_SC.SelectedIndex = 1
                    ud_SC.Value = gbUM(5).CustomUM(.Tliq_Ref)
                    lbl_SC_UM.Text = gbUM(5).Unità
                    lbl_SC_ref.Text = "- " & gbDizionario.Desc2(103) & " = " & gbUM(5).CustomUMs(.Tliq_Ref)
                Else
                    box_SC.SelectedIndex = 0
                    ud_SC.Value = gbUM(6).CustomUM(3)
                    lbl_SC_UM.Text = gbUM(6).Unità
                    lbl_SC_ref.Text = "- " & gbDizionario.Desc2(102) & " = " & gbUM(6).CustomUMs(.SC_Ref)
                End If
            Else
                ' ud_SC is overwritten only when the suggestion box was unchecked; the box is then
                ' forced visible and checked either way.
                If ck_SuggestGCP.Checked = False Then
                    box_SC.SelectedIndex = 0
                    ud_SC.Value = gbUM(7).CustomUM(90)
                    lbl_SC_UM.Text = gbUM(7).Unità
                End If
                ck_SuggestGCP.Visible = True

                ck_SuggestGCP.Checked = True
            End If

            ' Same scheme as for box_SC: index 1 makes the acquisition read ud_OH as Tasp
            ' (gbUM(5)), index 0 as OH (gbUM(6)).
            If .Tasp_Ref <> 999 Then
                box_OH.SelectedIndex = 1
                ud_OH.Value = gbUM(5).CustomUM(.Tasp_Ref)
                lbl_OH_UM.Text = gbUM(5).Unità
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(96) & " = " & gbUM(5).CustomUMs(.Tasp_Ref)
            Else
                box_OH.SelectedIndex = 0
                ud_OH.Value = gbUM(6).CustomUM(.OH_Ref)
                lbl_OH_UM.Text = gbUM(6).Unità
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(95) & " = " & gbUM(6).CustomUMs(.OH_Ref)
            End If
        End With

        ' With box_EvOH at index 1, the acquisition copies ud_EvOH straight into EvOH_Perc with no
        ' conversion, so 100 is taken as a plain percentage.
        box_EvOH.SelectedIndex = 1
        ud_EvOH.Value = 100
        lbl_EvOH_UM.Text = "%"
        ud_QTarget.Value = gbUM(0).CustomUM(5)
        lbl_QTarget_UM.Text = gbUM(0).Unità

        opt_Calc_1.Checked = True

        UMExport(gbUM)

        InitUMInput(gbUM)

        GbStart = False

        ' After the Clear above, SelectedIndex is -1, so assigning 0 or the remembered index
        ' always raises the unit handler.
        If velInde2 <> -1 Then box_Unit.SelectedIndex = velInde2 Else box_Unit.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Order matters here. Inputs are acquired, fan speeds are rebuilt under the gbStart guard, and
    ''' the unit's compressor is selected. When gbOKCalcUnit holds, the motor lists are refilled.
    ''' Inputs are acquired a second time so the cycle sees the refreshed boxes, then Tc is
    ''' recomputed.
    ''' </summary>
    Private Sub box_Unit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_Unit.SelectedIndexChanged
        Dim iUnit As Integer = box_Unit.SelectedIndex
        AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, iUnit)
        gbStart = True
        popolaFanSpeed(iUnit)
        gbStart = False
        ' Looks up the compressor in "key" mode using the unit's keyComp, then selects it by
        ' display name in box_Comp_1.
        box_Comp_1.SelectedItem = gbUnitàCondensantiAria.Compressori(gbUnitàCondensantiAria(iUnit).keyComp, "key").CName
        If gbOKCalcUnit Then popolaMotoriDisp()
        AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, iUnit)
        ' Ta is converted from display units with ReverseCustomUM, and CalcTc's result is
        ' converted back with CustomUM before being shown.
        If gbOKCalcUnit Then ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
    End Sub
    ''' <summary>
    ''' EC families get four fan speeds, 4, 6, 8 and 10 (4 + 2*i), with the rated one labelled.
    ''' velRatedKey is 1-based: a value of 3 marks "8 (rated)" and selects index 2. Other families
    ''' get one disabled dictionary entry.
    ''' </summary>
    Private Sub popolaFanSpeed(iUnit As Integer)
        box_fanSpeed.Items.Clear()
        If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).isEC Then
            For i = 0 To 3
                If i = gbUnitàCondensantiAria(iUnit).velRatedKey - 1 Then
                    box_fanSpeed.Items.Add((4 + 2 * i) & " (rated)")
                Else
                    box_fanSpeed.Items.Add(4 + 2 * i)
                End If

            Next
            ' velRatedKey must lie between 1 and 4, or the assignment is out of range for the four
            ' items.
            box_fanSpeed.SelectedIndex = gbUnitàCondensantiAria(iUnit).velRatedKey - 1
            ' Speed choice is editable only while opt_Calc_1 is checked.
            box_fanSpeed.Enabled = opt_Calc_1.Checked
        Else
            box_fanSpeed.Items.Add(gbDizionario.Desc2(4001))
            box_fanSpeed.SelectedIndex = 0
            box_fanSpeed.Enabled = False
        End If



    End Sub
    ''' <summary>
    ''' Clears the cycle, adds a single compressor entry and fills it from the form, converting
    ''' display units to internal ones through gbUM. Because countr1 is fixed at 1, the function
    ''' always returns True and always writes entry 1, the one just added.
    ''' </summary>
    Private Function AcquisizioneSingleInputAirUnit(ByRef Ciclo As PerformanceTOT, Unit_Index As Integer) As Boolean

        AcquisizioneSingleInputAirUnit = False

        Dim countr1 As Integer = 1 'qui è sempre 1
        Ciclo.Clear()

        If countr1 = 1 Then AcquisizioneSingleInputAirUnit = True  'All'inizio non si può ancora selezionare un compressore quindi comunque skip

        If AcquisizioneSingleInputAirUnit = True Then
            Ciclo.AddSingleComp()

            With Ciclo(countr1)
                .Mode = CiclName.cCycleName

                'converte le unità e setta i valori nella classe
                .Refrigerant = box_Refrigerant.SelectedItem
                .ReferanceT = box_ReferenceT.SelectedIndex
                ' Every temperature input goes through ReverseCustomUM; only EvOH_Perc and the
                ' frequency are stored as read.
                .Te = gbUM(5).ReverseCustomUM(ud_Te.Value)
                .Flag_OH = box_OH.SelectedIndex
                ' Only one of OH or Tasp is written, chosen by the flag. The other keeps whatever
                ' the fresh entry holds.
                If .Flag_OH = 0 Then
                    .OH = gbUM(6).ReverseCustomUM(ud_OH.Value)
                Else
                    .Tasp = gbUM(5).ReverseCustomUM(ud_OH.Value)
                End If

                ' The same two controls carry different quantities: ud_Tc is Tc or TgcOut, and
                ' ud_SC is SC/Tliq or Pgc (through gbUM(7)), depending on box_SkTk.
                If box_SkTk.SelectedIndex = 0 Then
                    .Tc = gbUM(5).ReverseCustomUM(ud_Tc.Value)
                    .Flag_SC = box_SC.SelectedIndex
                    If .Flag_SC = 0 Then
                        .SC = gbUM(6).ReverseCustomUM(ud_SC.Value)
                    Else
                        .Tliq = gbUM(5).ReverseCustomUM(ud_SC.Value)
                    End If
                    .TransMode = box_SkTk.SelectedIndex
                Else
                    .TgcOut = gbUM(5).ReverseCustomUM(ud_Tc.Value)
                    .Pgc = gbUM(7).ReverseCustomUM(ud_SC.Value)
                    .TransMode = box_SkTk.SelectedIndex
                End If

                .Flag_EvOH = box_EvOH.SelectedIndex
                If .Flag_EvOH = 0 Then
                    .EvOH = gbUM(6).ReverseCustomUM(ud_EvOH.Value)
                Else
                    .EvOH_Perc = ud_EvOH.Value
                End If

                'gestione additional o.coolers
                .Flag_OilCooler = box_AdditionalOilCooler.SelectedIndex
                .OilMaxTemp = gbUM(5).ReverseCustomUM(ud_maxTdis.Value)
                'Battezzo a UI il motore e gli setto la potenza di ingresso come visualizzata
                If box_pSupDisp.Items.Count > 0 And box_conn_1.Items.Count > 0 And box_powerSup.SelectedIndex > -1 Then
                    .MotorAlimentazione = box_powerSup.SelectedItem.ToString
                    .MotorDescription = box_powerSup.SelectedItem.ToString & "/" & box_conn_1.SelectedItem.ToString
                    .MotorConnessione = box_conn_1.SelectedItem.ToString
                End If

                ' FS and VS are exclusive: checked inverter gives VS = 1, FS = 0, otherwise the
                ' reverse.
                If ck_Inv_1.Checked = False Then
                    .FS = 1
                    .VS = 0
                Else
                    .VS = 1
                    .FS = 0
                End If
                ' CInt rounds half to even, so 50.5 becomes 50.
                .Frequency = CInt(ud_F_1.Value)


                Dim steptresh As String

                ' Non-air units read the step box named after gNumeroCompressore inside Panel2,
                ' through SelectedValue; air units read box_Step_1's item text.
                If gbIsAirCondUnit = False Then
                    steptresh = CType(Panel2.Controls("box_Step_" & gNumeroCompressore), ComboBox).SelectedValue.ToString
                Else
                    steptresh = box_Step_1.SelectedItem
                End If
                ' Split with no delimiter cuts on spaces. Text "50 abc" gives tokens "50" and
                ' "abc", so StepValue is 50 and isRSH is set. This method never resets isRSH to
                ' False.
                scelta_stepValue = Split(steptresh)
                If scelta_stepValue.Count > 1 Then isRSH = True
                Try
                    .StepValue = CDbl(scelta_stepValue(0))

                Catch ex As Exception
                    ' If the first token is not numeric, the whole box_Step_1 item is parsed
                    ' instead.
                    .StepValue = CDbl(box_Step_1.SelectedItem)
                End Try
                .isEco = box_Eco_1.SelectedIndex
                ' Ratio is always 100 and LimitCkOFF always True for this single-compressor cycle.
                .Ratio = 100
                .LimitCkOFF = True

            End With

        End If

        Return AcquisizioneSingleInputAirUnit
    End Function
#Region "GESTIONE INTERFACCIA UTENTE"

    ''' <summary>
    ''' Only the air-unit branch does anything: it refreshes the cycle from the form, then shows the
    ''' Tc that CalcTc derives for the selected unit at this air temperature.
    ''' </summary>
    Private Sub ud_Ta_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_Ta.ValueChanged

        If GbStart = False Then
            If gbIsAirCondUnit = False Then


            Else


                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                'calcola la Tc dell'unità condizionata alla temperatura ingresso aria e al modello unità selezionato
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects in box_Unit the unit named by the clicked row's header. gbSelectionMode_temp is
    ''' False only while that assignment and the handlers it raises run, then restored to True.
    ''' </summary>
    Private Sub tblSelection_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tblSelection.CellClick
        If tblSelection.RowCount > 0 Then
            Dim r As Integer

            r = tblSelection.CurrentRow.Index
            If r >= 0 Then
                gbSelectionMode_temp = False
                box_Unit.SelectedItem = tblSelection.Rows(r).HeaderCell.Value

                gbSelectionMode_temp = True
            End If
        End If
    End Sub
    Private Sub tblSelection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tblSelection.KeyDown
    End Sub

    ''' <summary>
    ''' Mirrors the click handler, so moving through rows with the keyboard also changes the
    ''' selected unit.
    ''' </summary>
    Private Sub tblSelection_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tblSelection.KeyUp

        If tblSelection.RowCount > 0 Then
            Dim r As Integer
            r = tblSelection.CurrentRow.Index
            If r >= 0 Then
                gbSelectionMode_temp = False
                box_Unit.SelectedItem = tblSelection.Rows(r).HeaderCell.Value

                gbSelectionMode_temp = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paints the envelope into gb_b, sized like pBox_AppEnvelope, in layers. Later layers cover
    ''' earlier ones: the filled field, cooling areas, outlines, dashed grid, partialization lines,
    ''' text, legends, then the selected point on top.
    ''' </summary>
    Private Sub provaBitmap()
        gb_b = New Bitmap(pBox_AppEnvelope.Width, pBox_AppEnvelope.Height)
        Dim g As Graphics = Graphics.FromImage(gb_b)
        Dim pp As New Pen(Color.Black)
        Dim i, iind As Integer
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality


        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pp.Width = 2

        If IsNothing(gbCampo) = False Then

            'Disegna campo(0)
            g.SetClip(gbCampo(0))
            ' The clip becomes the intersection of every gbCampo region, so only the area inside
            ' all of them is shaded.
            iind = gbCampo.Count - 1
            For i = 1 To iind
                Dim reg As New Region(gbCampo(i))
                g.IntersectClip(reg)
                reg.Dispose()
            Next
            ' The fixed 1000 by 1000 rectangle is cut down by the clip. Only shaded area inside it
            ' and inside the bitmap is drawn.
            g.FillRectangle(Brushes.LightGray, New Rectangle(0, 0, 1000, 1000))
            g.ResetClip()


            ' Cooling areas are drawn only for a single compressor that is not an air unit.
            If IsNothing(gbCampoCooling) = False And gbIsSingleComp = True And gbIsAirCondUnit = False Then
                iind = gbCampoCooling.Count - 1
                For i = 0 To iind
                    g.FillPath(Brushes.LightSteelBlue, gbCampoCooling(i))
                Next
            End If
            If IsNothing(gbCampoOnlyCooling) = False And gbIsSingleComp = True And gbIsAirCondUnit = False Then
                iind = gbCampoOnlyCooling.Count - 1
                For i = 0 To iind
                    g.FillPath(Brushes.SteelBlue, gbCampoOnlyCooling(i))
                Next
            End If

            pp.Color = Color.Black
            pp.Width = 2
            pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            ' Outlines are drawn after the fills so the fills don't hide them.
            iind = gbCampo.Count - 1
            For i = 0 To iind
                g.DrawPath(pp, gbCampo(i))
            Next


        End If

        'Disegna Griglia
        pp.Width = 1
        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        If IsNothing(gbGriglia) = False Then
            iind = gbGriglia.Count - 1
            For i = 0 To iind
                g.DrawPath(pp, gbGriglia(i))
            Next
        End If

        pp.Width = 1
        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        If IsNothing(gbLineeParzializzazione) = False And gbIsSingleComp = True Then
            iind = gbLineeParzializzazione.Count - 1
            For i = 0 To iind
                If i = 0 Then
                    pp.Color = Color.Purple
                    pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    pp.DashPattern = {5, 3, 1, 3}
                End If

                If i = 1 Then
                    pp.Color = Color.Green
                    pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    pp.DashPattern = {5, 3}
                End If
                If i = 2 Then
                    pp.Color = Color.Brown
                    pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    pp.DashPattern = {5, 3, 1, 3, 1, 3}
                End If
                g.DrawPath(pp, gbLineeParzializzazione(i))
            Next
        End If

        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Dim PicEnv As PictureBox = pBox_AppEnvelope

        If IsNothing(gbStringhe) = False Then
            pp.Width = 1
            ' Every string path except the last is filled as is.
            iind = gbStringhe.Count - 2
            For i = 0 To iind
                g.FillPath(Brushes.Black, gbStringhe(i))
            Next

            ' The last path is rotated 270 degrees and shifted by half the picture height, so it
            ' is drawn vertically. ResetTransform keeps later layers unrotated.
            g.RotateTransform(270)
            g.TranslateTransform(-PicEnv.Bounds.Height / 2, 8)
            g.FillPath(Brushes.Black, gbStringhe.Last)
            g.ResetTransform()
        End If
        PicEnv = Nothing
        'Legenda
        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

        If IsNothing(gbStringheLegenda) = False And IsNothing(gbLineeParzializzazione) = False And gbIsSingleComp = True Then
            pp.Width = 1
            iind = gbStringheLegenda.Count - 2

            For i = 0 To iind
                If gbLineeParzializzazione.Count > 0 Then
                    g.FillPath(Brushes.Black, gbStringheLegenda(i))
                End If
            Next
            If gbCampoCooling.Count > 0 And gbIsAirCondUnit = False Then
                g.FillPath(Brushes.Black, gbStringheLegenda(i))
            End If
        End If
        pp.Width = 1
        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        ' Legend lines use the same index-to-pen scheme as the partialization lines, so each
        ' legend sample matches its curve.
        If IsNothing(gbLineeLegenda) = False And IsNothing(gbLineeParzializzazione) = False And gbIsSingleComp = True Then
            iind = gbLineeLegenda.Count - 1
            For i = 0 To iind
                If i = 0 Then
                    pp.Color = Color.Purple
                    pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    pp.DashPattern = {5, 3, 1, 3}
                End If

                If i = 1 Then
                    pp.Color = Color.Green
                    pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    pp.DashPattern = {5, 3}
                End If
                If i = 2 Then
                    pp.Color = Color.Brown
                    pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    pp.DashPattern = {5, 3, 1, 3, 1, 3}
                End If
                If gbLineeParzializzazione.Count > 0 Then
                    g.DrawPath(pp, gbLineeLegenda(i))
                End If
            Next
        End If

        If gbIsAirCondUnit = False Then
            pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            pp.Width = 1
            pp.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            If IsNothing(gbRettangoliLegenda) = False And gbIsSingleComp = True Then
                iind = gbRettangoliLegenda.Count - 1
                For i = 0 To iind
                    If gbCampoCooling.Count > 0 Then
                        g.FillPath(Brushes.LightSteelBlue, gbRettangoliLegenda(i))
                    End If
                Next
            End If

        End If

        'Disegna tutti gli elementi messi in PuntoSelez
        If IsNothing(gbPuntoSelezionato) = False Then
            ' The selected point is drawn last, outlined and filled in red, so it sits above every
            ' other layer.
            pp.Color = Color.Red
            g.DrawPath(pp, gbPuntoSelezionato)
            g.FillPath(Brushes.Red, gbPuntoSelezionato)
        End If

        pp.Dispose()
        g.Dispose()
        ' The finished bitmap is written to a fixed PNG file and also stays in gb_b.
        gb_b.Save("C:\Prova_PNG.png")

    End Sub

    ''' <summary>
    ''' For air units, it shows the frequency input and hides the step list when the inverter is on,
    ''' or the reverse when it is off, and mirrors this in the ud_VS_1 and ud_FS_1 values before
    ''' recomputing Tc.
    ''' </summary>
    Private Sub ck_Inv_1_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Inv_1.CheckedChanged
        If GbStart = False Then
            If gbIsAirCondUnit = False Then


            Else
                If ck_Inv_1.Checked = True Then
                    lbl_F.Visible = True
                    ud_F_1.Visible = True
                Else
                    lbl_F.Visible = False
                    ud_F_1.Visible = False
                End If

                If ck_Inv_1.Checked = True Then
                    ud_VS_1.Value = 1
                    ud_FS_1.Value = 0
                    lbl_Step.Visible = False
                    box_Step_1.Visible = False
                Else
                    ud_VS_1.Value = 0
                    ud_FS_1.Value = 1
                    lbl_Step.Visible = True
                    box_Step_1.Visible = True
                End If
                Dim tcOld As Double
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                'controlla che non cambi la condensing temperature
                tcOld = ud_Tc.Value
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                ' CalcolaPerformance is called here only when the recomputed Tc equals the value
                ' shown before; a changed Tc does not trigger it from this handler.
                If ud_Tc.Value = tcOld Then
                    CalcolaPerformance()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all six connection boxes. Non-air units recalculate at once. Air units refresh the
    ''' cycle and Tc first, and recalculate only if Tc stayed the same and gbOKCalcUnit is True.
    ''' </summary>
    Private Sub box_conn_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_conn_1.SelectedIndexChanged, box_conn_2.SelectedIndexChanged, box_conn_3.SelectedIndexChanged, box_conn_4.SelectedIndexChanged, box_conn_5.SelectedIndexChanged, box_conn_6.SelectedIndexChanged
        If GbStart = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()  'ricalcola perchè potrebbe essere cambiata potenza motore cambiando tipo di connessione

            Else

                Dim tcOld As Double
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                'controlla che non cambi la condensing temperature
                tcOld = ud_Tc.Value
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                If tcOld = ud_Tc.Value And gbOKCalcUnit = True Then
                    CalcolaPerformance()

                End If

            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Any change to the economizer subcooling recalculates, unless GbStart is set.
    ''' </summary>
    Private Sub ud_SC_Eco_ValueChanged(sender As Object, e As EventArgs) Handles ud_SC_Eco.ValueChanged
        If GbStart = False Then
            CalcolaPerformance()
        End If
    End Sub

    Private Sub cmd_SC_Eco_MouseUp(sender As Object, e As MouseEventArgs) Handles cmd_SC_Eco.MouseUp
        ' Resets the value to 10 converted through gbUM(6). If that changes the value, the
        ' ValueChanged handler above recalculates.
        ud_SC_Eco.Value = gbUM(6).CustomUM(10)
    End Sub

    ''' <summary>
    ''' Bound to both hover and leave, so the cursor is re-evaluated on each. The hand cursor
    ''' appears only while the picture is visible.
    ''' </summary>
    Private Sub pBOx_info_ECO_MouseHover(sender As Object, e As EventArgs) Handles pBox_info.MouseHover, pBox_info.MouseLeave
        If pBox_info.Visible = True Then
            pBox_info.Cursor = Cursors.Hand
        Else
            pBox_info.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub pBOx_info_ECO_MouseUp(sender As Object, e As EventArgs) Handles pBox_info.MouseUp
        ' The message joins several dictionary texts and the fixed ΔTeco formula line, separated
        ' by carriage returns.
        If pBox_info.Visible = True Then MsgBox(gbDizionario(20004) & " " & gbDizionario(20005) & " " & gbDizionario(20006) & vbCr & vbCr & "ΔTeco = Tliq - Tsat(Pint)" & vbCr & vbCr & gbDizionario(20007), MsgBoxStyle.Information, gbDizionario.Desc2(3010) & " info")
    End Sub

    ''' <summary>
    ''' The hand cursor appears only when gbIsCertASERCOM is set, matching when the click handler
    ''' below acts.
    ''' </summary>
    Private Sub pbox_certification_1_MouseHover(sender As Object, e As EventArgs) Handles pbox_certification_1.MouseHover
        If gbIsCertASERCOM = True Then
            pbox_certification_1.Cursor = Cursors.Hand
        Else
            pbox_certification_1.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Opens one of two web pages through Process.Start, chosen by gbIsAirCondUnit; it does nothing
    ''' when gbIsCertASERCOM is False.
    ''' </summary>
    Private Sub pbox_certification_1_MouseUp(sender As Object, e As MouseEventArgs) Handles pbox_certification_1.MouseUp
        If gbIsCertASERCOM = True Then
            If gbIsAirCondUnit = True Then
                'apri il link del sito asercom
                System.Diagnostics.Process.Start("https://www.asercom.org/list-of-certified-condensing-units/")
            Else
                System.Diagnostics.Process.Start("https://www.asercom.org/list-of-certified-compressors/")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing the main form also closes frmStartScreen, which ends the application together with
    ''' it.
    ''' </summary>
    Private Sub frmMainScreen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmStartScreen.Close()
    End Sub

    ''' <summary>
    ''' Does nothing when isCina is set. Otherwise it reads the saved language from a folder under
    ''' the shared Documents directory: a value of 1 opens one contact page, and any other value
    ''' opens the other.
    ''' </summary>
    Private Sub mHelp_Click(sender As Object, e As EventArgs) Handles mHelp.Click
        Dim path As String

        If Not isCina Then
            path = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\"

            If RecuperaLinguaSalvata(path) = 1 Then
                Process.Start("https://www.vendor.example/contattaci")
            Else
                Process.Start("https://www.vendor.example/en/contact-us")
            End If
        End If

    End Sub
End Class
