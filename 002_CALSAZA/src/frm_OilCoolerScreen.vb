' Sizes oil coolers for the current compressor cycle and shows the result in a two-column grid.
' Choosing air or water loads the matching catalogue list, and a search picks the first model plus
' the smallest number of units that can carry the cycle's oil mass flow and cooling load.
' opt_Air_CheckedChanged fills the list and sets the selection from SelezionaOttimoAria or
' SelezionaOttimoAcqua while Inizializzazione is True, so AggiornaVista displays the nOilCooler
' those searches leave; after that, a new pick or a temperature edit makes AggiornaVista search
' the unit count itself. The fields nOilCooler, ToutOil and gbConfigWaterOilCooler carry state
' between these steps. The grid is read back by the print page handler and the clipboard export,
' and both depend on its fixed row positions.
Option Explicit On

Imports CALSAZA.frmMainScreen
Imports LibraryData
Public Class frm_OilCoolerScreen
    ''' <summary>
    ''' Number of identical coolers that share the oil flow. Each search restarts it at 1 and raises
    ''' it by one until a model fits, and every per-unit figure in the grid divides the oil flow and
    ''' the load by it.
    ''' </summary>
    Private nOilCooler As Integer
    ''' <summary>
    ''' True while the form changes controls from code. AggiornaVista then skips its own unit-count
    ''' search, and ud_Tamb changes don't refresh the grid, so the count found by the Seleziona
    ''' functions survives. It starts True, so events raised before Load finishes do nothing.
    ''' </summary>
    Private Inizializzazione As Boolean = True
    ''' <summary>
    ''' Page counter: BeginPrint resets it and each PrintPage call reads it, then advances it.
    ''' </summary>
    Private gbIndexPage As Integer
    ''' <summary>
    ''' Total pages, compared with gbIndexPage to decide HasMorePages. It is set to 1 at the start
    ''' of each print run.
    ''' </summary>
    Private gbTotPage As Integer
    ''' <summary>
    ''' Passed to every water-cooler call. Searches try 1 first and fall back to 0, and
    ''' SelezionaOttimoAcqua restores 1 when it ends, because the first block of the water grid
    ''' expects 1.
    ''' </summary>
    Private gbConfigWaterOilCooler As Integer = 1 '0=parallela; 1=serie
    ''' <summary>
    ''' Pressure-drop threshold. It is compared with the pressure drop at the model's maximum water
    ''' flow when the water flow result is 0, and it picks which of two failure messages is shown.
    ''' </summary>
    Public gbMaxPDropWater As Double = 1#
    ''' <summary>
    ''' Oil outlet temperature. Load computes it once and passes it to every water-cooler call, so
    ''' it must be set before any water search or water display runs.
    ''' </summary>
    Private ToutOil As Double
    ''' <summary>
    ''' When True, the capacity and percentage rows of the water grid also show the effective
    ''' exchange at the chosen water flow, in parentheses.
    ''' </summary>
    Private displayQeff As Boolean = False
    ''' <summary>
    ''' When True, AggiornaVista calls ControlloMassimoOlio when the per-unit oil flow is above the
    ''' selected model's maximum. The water search then stops as soon as a model from that index
    ''' onward accepts the flow.
    ''' </summary>
    Private WOilCoolerMax As Boolean = False
    ''' <summary>
    ''' When True, the water inlet row also shows the inlet temperatures that IncreaseTinWater
    ''' computes for both configurations.
    ''' </summary>
    Private mostraTinWatereff As Boolean = False
    ''' <summary>
    ''' Sum of FS and VS over the cycle's single compressors. It is recomputed on each air display
    ''' and multiplied by n_oilcooler_max to cap the cooler count.
    ''' </summary>
    Private compcount As Integer = 0
    Private limitnumber As Boolean = True 'proprietà che regola il numero di oilcoolers
    Private n_oilcooler_max As Integer = 2 'proprietà che regola il numero di oilcoolers massimo
    ''' <summary>
    ''' Loop index held as a field. PrintPage uses it first for the customer lines and then for the
    ''' grid rows.
    ''' </summary>
    Private br As Integer

    ''' <summary>
    ''' Runs the mode setup through opt_Air, then sets localised captions and computes ToutOil. The
    ''' air branch of the setup doesn't read ToutOil, so computing it afterwards is enough; water
    ''' searches only start when the user switches mode.
    ''' </summary>
    Private Sub frm_OilCoolerScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Inizializzazione = True
        ' Makes sure CheckedChanged runs with opt_Air checked. If it is already checked, clearing
        ' it and setting it again still raises the event, so the list and selection are filled
        ' either way.
        If opt_Air.Checked = False Then
            opt_Air.Checked = True
        Else
            opt_Air.Checked = False
            opt_Air.Checked = True
        End If

        lbl_Ta_UM.Text = gbUM(5).Unità
        Inizializzazione = False

        opt_Air.Text = gbDizionario.Desc2(2008)
        opt_water.Text = gbDizionario.Desc2(2007)
        lbl_OilCoolerName.Text = gbDizionario.Desc2(263) & ":"
        cmd_Print.Text = gbDizionario.Desc2(038)
        cmd_Export.Text = gbDizionario.Desc2(039)

        ' Max oil temperature minus the cooling load divided by 1923.1 times the mass flow over
        ' 60. E.g. OilMaxTemp 80, OilCoolingCapacity_FS 19231 and OilMassFlow 60 give 19231 /
        ' (1923.1 × 1) = 10, so ToutOil = 70.
        ToutOil = Ciclo.PTotalComp.OilMaxTemp - Ciclo.PTotalComp.OilCoolingCapacity_FS / (1923.1 * Ciclo.PTotalComp.OilMassFlow / 60)
    End Sub

    ''' <summary>
    ''' Rebuilds the temperature range, the default inlet value, the label and the model list for
    ''' the chosen medium, then selects the best model. Inizializzazione stays True throughout, so
    ''' setting ud_Tamb.Value doesn't refresh the grid, and the refresh raised by the new selection
    ''' keeps the nOilCooler found by the search.
    ''' </summary>
    Private Sub opt_Air_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles opt_Air.CheckedChanged
        Dim resetPosition As Boolean = False
        Inizializzazione = True

        If opt_Air.Checked Then
            ' Limits and defaults are given in base units and converted for display with
            ' gbUM(5).CustomUM; every calculation converts the control value back with
            ' ReverseCustomUM.
            ud_Tamb.Minimum = gbUM(5).CustomUM(00.0)
            ud_Tamb.Maximum = gbUM(5).CustomUM(55.0)
            ud_Tamb.Value = gbUM(5).CustomUM(35.0)
            lbl_InletTemp.Text = gbDizionario.Desc2(2019) & ":"
            lbl_Ta_UM.Text = gbUM(5).Unità
            box_OilCoolerName.Items.Clear()
            With RaffreddatoriOlio
                For i As Integer = 0 To .Count_Air - 1
                    box_OilCoolerName.Items.Add(.Item(i).Name)
                Next
            End With
            ' Besides the index, SelezionaOttimoAria leaves nOilCooler set. Assigning
            ' SelectedIndex raises SelectedIndexChanged, and its AggiornaVista call draws the grid
            ' with that count.
            box_OilCoolerName.SelectedIndex = SelezionaOttimoAria()

        ElseIf opt_water.Checked Then
            ud_Tamb.Minimum = gbUM(5).CustomUM(00.0)
            ud_Tamb.Maximum = gbUM(5).CustomUM(55.0)
            ' Water mode uses its own default inlet temperature and its own label text; the unit
            ' label set in the air branch stays as it is.
            ud_Tamb.Value = gbUM(5).CustomUM(30.0)
            lbl_InletTemp.Text = gbDizionario.Desc2(2014) & ":"
            box_OilCoolerName.Items.Clear()
            With RaffreddatoriOlio
                For i As Integer = 0 To .Count_Water - 1
                    box_OilCoolerName.Items.Add(.OilCooler_Water(i).Name)
                Next
            End With
            ' SelezionaOttimoAcqua reads ud_Tamb.Value, so the default set above has to be in
            ' place before this call.
            box_OilCoolerName.SelectedIndex = SelezionaOttimoAcqua()
        End If
        Inizializzazione = False
    End Sub

    ''' <summary>
    ''' Every selection change rebuilds the grid, whether it comes from the user or from code;
    ''' during setup the search inside AggiornaVista is skipped.
    ''' </summary>
    Private Sub box_OilCoolerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_OilCoolerName.SelectedIndexChanged
        AggiornaVista()
    End Sub

    ''' <summary>
    ''' Refreshes the grid on inlet temperature edits once setup is over. In air mode any value
    ''' triggers it; in water mode only values above zero do, so entering 0 in water mode leaves the
    ''' grid unchanged.
    ''' </summary>
    Private Sub ud_DTw_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_Tamb.ValueChanged
        If (Not Inizializzazione) And ((opt_Air.Checked) Or ((Not opt_Air.Checked) And (ud_Tamb.Value > 0))) Then
            AggiornaVista()
        End If
    End Sub

    ''' <summary>
    ''' Scans the air list in order at nOilCooler = 1, 2, 3 and so on. It stops at the first model
    ''' whose maximum oil flow times the count reaches the total oil flow and whose capacity reaches
    ''' the required load. E.g. with oil flow 100, a model with Max_OilFlow 40 fails the flow test
    ''' at counts 1 and 2 (40 and 80) and passes it at 3 (120). The outer loop ends only when a
    ''' model passes both tests, and nOilCooler keeps the winning count.
    ''' </summary>
    Public Function SelezionaOttimoAria() As Integer
        Dim i As Integer
        Dim Flag_Carry_On As Boolean = False
        Dim gbTambient As Double = gbUM(5).ReverseCustomUM(CDbl(ud_Tamb.Value))
        With RaffreddatoriOlio
            nOilCooler = 1
            While Flag_Carry_On = False
                For i = 0 To .Count_Air - 1
                    If .Item(i).Max_OilFlow * nOilCooler >= Ciclo.PTotalComp.OilMassFlow Then
                        ' Capacity is computed for one unit with the oil flow split evenly, then
                        ' multiplied by the count and by 1000 to match the unit of
                        ' OilCoolingCapacity_FS.
                        If .Item(i).CoolingCapacity(gbTambient, Ciclo.PTotalComp.OilMaxTemp, Ciclo.PTotalComp.OilMassFlow / nOilCooler) * nOilCooler * 1000 >= Ciclo.PTotalComp.OilCoolingCapacity_FS Then
                            Flag_Carry_On = True
                            Exit For
                        End If
                    End If
                Next
                If Flag_Carry_On = False Then nOilCooler += 1
            End While
        End With
        ' After Exit For, i still holds the matching index, and that index becomes the list
        ' selection.
        Return i
    End Function

    ''' <summary>
    ''' Scans the water list for the first model whose oil flow range contains the per-unit flow.
    ''' For that model it asks WaterFlow for a water flow in configuration 1, accepting a positive
    ''' flow or -1, and otherwise in configuration 0, accepting only a positive flow. The count
    ''' rises until a model passes or the per-unit flow drops below the minimum of the last model
    ''' checked. It returns the index, and nOilCooler keeps the count.
    ''' </summary>
    Public Function SelezionaOttimoAcqua() As Integer
        Dim iSel As Integer = 0
        Dim Flag_Carry_On As Boolean = False
        Dim gbTambient As Double = gbUM(5).ReverseCustomUM(CDbl(ud_Tamb.Value))
        Dim gbTo_Oil As Double = Ciclo.PTotalComp.OilMaxTemp
        Dim gbOilM_OilCooler As Double = Ciclo.PTotalComp.OilMassFlow
        ' The load is divided by 1000 to match the unit that WaterFlow and the other cooler
        ' methods take as their first argument.
        Dim gbCoolingCapacity As Double = Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000
        Dim Risultato As Double
        With RaffreddatoriOlio
            nOilCooler = 1

            Do
                For iSel = 0 To .Count_Water - 1
                    ' Per-unit flow must lie within the model's range, bounds included. E.g. a
                    ' total of 90 over 3 units gives 30, which passes a range of 30 to 40.
                    If gbOilM_OilCooler / nOilCooler >= .OilCooler_Water(iSel).Min_OilFlow AndAlso gbOilM_OilCooler / nOilCooler <= .OilCooler_Water(iSel).Max_OilFlow Then
                        gbConfigWaterOilCooler = 1
                        Risultato = .OilCooler_Water(iSel).WaterFlow(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler)
                        ' A result of -1 is accepted in configuration 1 but not in configuration
                        ' 0, where only a positive flow counts.
                        If Risultato > 0 Or Risultato = -1 Then
                            Flag_Carry_On = True
                            Exit For
                        Else
                            gbConfigWaterOilCooler = 0
                            Risultato = .OilCooler_Water(iSel).WaterFlow(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler)
                            If Risultato > 0 Then
                                Flag_Carry_On = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                If Flag_Carry_On = False Then nOilCooler += 1
                ' When the For runs to its end without Exit For, iSel equals Count_Water, one past
                ' the last item. Clamping it keeps the Loop While test on a valid index; e.g. with
                ' 4 models, 4 becomes 3.
                iSel = Math.Min(.Count_Water - 1, iSel)
            Loop While Flag_Carry_On = False AndAlso gbOilM_OilCooler / nOilCooler >= .OilCooler_Water(iSel).Min_OilFlow
        End With

        ' Configuration 1 is restored so the first block of the grid and the next search start
        ' from it.
        gbConfigWaterOilCooler = 1
        Return iSel
    End Function

    ''' <summary>
    ''' Checks whether any water model from WOilselindex to the end of the list can take the oil
    ''' split over nOilCoolermax units. It uses the same test as the search (configuration 1, then
    ''' 0) and returns True at the first model that passes. The parameter doubles as the loop
    ''' variable, but it is ByVal, so the caller's index doesn't change. gbConfigWaterOilCooler is
    ''' left at the last configuration tried.
    ''' </summary>
    Public Function ControlloMassimoOlio(ByVal WOilselindex As Integer, ByVal nOilCoolermax As Integer) As Boolean
        Dim Flag_Carry_On As Boolean = False
        Dim Risultato As Double
        Dim gbTambient As Double = gbUM(5).ReverseCustomUM(CDbl(ud_Tamb.Value))
        Dim gbTo_Oil As Double = Ciclo.PTotalComp.OilMaxTemp
        Dim gbOilM_OilCooler As Double = Ciclo.PTotalComp.OilMassFlow
        Dim gbCoolingCapacity As Double = Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000


        With RaffreddatoriOlio

            For WOilselindex = WOilselindex To .Count_Water - 1
                If (gbOilM_OilCooler / nOilCoolermax >= .OilCooler_Water(WOilselindex).Min_OilFlow) AndAlso (gbOilM_OilCooler / nOilCoolermax <= .OilCooler_Water(WOilselindex).Max_OilFlow) Then
                    gbConfigWaterOilCooler = 1
                    Risultato = .OilCooler_Water(WOilselindex).WaterFlow(gbCoolingCapacity / nOilCoolermax, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCoolermax, gbConfigWaterOilCooler)
                    If Risultato > 0 Or Risultato = -1 Then
                        Flag_Carry_On = True
                        Exit For
                    Else
                        gbConfigWaterOilCooler = 0
                        Risultato = .OilCooler_Water(WOilselindex).WaterFlow(gbCoolingCapacity / nOilCoolermax, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCoolermax, gbConfigWaterOilCooler)
                        If Risultato > 0 Then
                            Flag_Carry_On = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End With

        Return Flag_Carry_On
    End Function

    ''' <summary>
    ''' Finds the unit count for the selected model, unless setup is running, and then rebuilds the
    ''' whole grid. The first part sets nOilCooler and, for water, a Risultato code: a positive
    ''' water flow, -1, 0, -2 when the per-unit oil flow is below the minimum, or -3 when it is
    ''' above the maximum. The second part writes labels and values row by row; PrintPage, the
    ''' export and CellPainting all depend on these row positions.
    ''' </summary>
    Private Sub AggiornaVista()
        Dim WOilselindex As Integer = box_OilCoolerName.SelectedIndex
        Dim Risultato As Double
        Dim gbTambient As Double = gbUM(5).ReverseCustomUM(CDbl(ud_Tamb.Value))
        Dim gbTambient2 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_Tamb.Value))
        Dim gbTo_Oil As Double = Ciclo.PTotalComp.OilMaxTemp
        Dim gbOilM_OilCooler As Double = Ciclo.PTotalComp.OilMassFlow
        Dim gbCoolingCapacity As Double = Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000
        ' During setup this search is skipped, and the display uses the count and the default
        ' Risultato of 0 left from before.
        If Not Inizializzazione Then
            Dim Flag_Carry_On As Boolean = False
            Dim selezione As Integer = box_OilCoolerName.SelectedIndex
            If opt_Air.Checked Then
                With RaffreddatoriOlio
                    nOilCooler = 1
                    While Flag_Carry_On = False
                        ' Same flow and capacity test as SelezionaOttimoAria, applied only to the
                        ' selected model, with the count raised until the model fits.
                        If .Item(selezione).Max_OilFlow * nOilCooler >= Ciclo.PTotalComp.OilMassFlow Then
                            If .Item(selezione).CoolingCapacity(gbTambient, Ciclo.PTotalComp.OilMaxTemp, Ciclo.PTotalComp.OilMassFlow / nOilCooler) * nOilCooler * 1000 >= Ciclo.PTotalComp.OilCoolingCapacity_FS Then Flag_Carry_On = True
                        End If
                        If Flag_Carry_On = False Then nOilCooler += 1
                    End While
                End With
            ElseIf Not opt_Air.Checked Then
                With RaffreddatoriOlio
                    nOilCooler = 1
                    ' Each pass tests the selected model at the current count. Inside the flow
                    ' range both configurations are tried; below the minimum the code becomes -2
                    ' and the search stops; above the maximum it becomes -3 and the count rises
                    ' unless ControlloMassimoOlio ends the search. E.g. oil flow 100 with a range
                    ' of 30 to 40: counts 1 and 2 give 100 and 50 (-3), count 3 gives 33.3
                    ' (tested), count 4 gives 25 (-2).
                    While Flag_Carry_On = False
                        If (gbOilM_OilCooler / nOilCooler <= .OilCooler_Water(selezione).Max_OilFlow) AndAlso (gbOilM_OilCooler / nOilCooler >= .OilCooler_Water(WOilselindex).Min_OilFlow) Then
                            gbConfigWaterOilCooler = 1
                            Risultato = .OilCooler_Water(selezione).WaterFlow(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler)
                            If Risultato > 0 Or Risultato = -1 Then Flag_Carry_On = True
                            ' Configuration 0 is tried even when configuration 1 already
                            ' succeeded, so after the loop Risultato holds the configuration 0
                            ' result; the display recomputes configuration 1 itself.
                            gbConfigWaterOilCooler = 0
                            Risultato = .OilCooler_Water(selezione).WaterFlow(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler)
                            If Risultato > 0 Then
                                Flag_Carry_On = True
                            End If
                        Else
                            If gbOilM_OilCooler / nOilCooler < .OilCooler_Water(WOilselindex).Min_OilFlow Then
                                Risultato = -2
                                Flag_Carry_On = True
                            Else
                                Risultato = -3
                                If WOilCoolerMax Then
                                    Flag_Carry_On = ControlloMassimoOlio(selezione, nOilCooler)
                                End If
                            End If
                        End If
                        If Flag_Carry_On = False Then nOilCooler += 1
                    End While
                End With
            End If
        End If

        ' The grid is rebuilt from scratch: one label column here, then one value column added
        ' once the rows exist.
        tblOilCooler.Columns.Clear()
        tblOilCooler.Columns.Add("", "")
        tblOilCooler.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Dim n As Boolean = True  'flag per verificare che il numero di oilcooler è maggiore del consentito

        If opt_Air.Checked Then
            ' Air layout: 20 rows, with bold section headings at rows 2, 8 and 15. The value
            ' writes below use these fixed indices.
            Dim cRowDef(19) As String
            cRowDef(0) = gbDizionario.Desc2(070) 'Brand
            cRowDef(1) = gbDizionario.Desc2(2026) 'No of Oil cooler
            cRowDef(2) = gbDizionario.Desc2(043)
            cRowDef(3) = gbDizionario.Desc2(273) & ", " & gbDizionario.Desc2(2078)
            cRowDef(4) = gbDizionario.Desc2(2075) & " (" & gbDizionario.Desc2(273) & ")"
            cRowDef(5) = gbDizionario.Desc2(2002) & ", " & gbDizionario.Desc2(2078)
            cRowDef(6) = gbDizionario.Desc2(2075) & " (" & gbDizionario.Desc2(2002) & ")"
            cRowDef(7) = gbDizionario.Desc2(2080)
            cRowDef(8) = gbDizionario.Desc2(305)
            cRowDef(9) = gbDizionario.Desc2(2009)
            cRowDef(10) = gbDizionario.Desc2(2002)
            cRowDef(11) = gbDizionario.Desc2(2010)
            cRowDef(12) = gbDizionario.Desc2(098) & ", " & gbDizionario.Desc2(264)
            cRowDef(13) = gbDizionario.Desc2(2013)
            cRowDef(14) = gbDizionario.Desc2(2019)
            cRowDef(15) = gbDizionario.Desc2(306)
            cRowDef(16) = gbDizionario.Desc2(143)
            cRowDef(17) = gbDizionario.Desc2(096)
            cRowDef(18) = gbDizionario.Desc2(144)
            cRowDef(19) = gbDizionario.Desc2(103)

            For i As Integer = 0 To cRowDef.Count() - 1
                tblOilCooler.Rows.Add()
                tblOilCooler(0, i).Value = cRowDef(i)
                tblOilCooler(0, i).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                If i = 2 Or i = 8 Or i = 15 Then
                    tblOilCooler(0, i).Style.Font = New Font(tblOilCooler.Font, FontStyle.Bold)
                End If
            Next
            ' Counts the cycle's compressors as the sum of FS and VS over every single compressor;
            ' the cooler limit is built from this count.
            compcount = 0
            For i = 1 To Ciclo.CountSingleComp
                compcount += Ciclo(i).FS + Ciclo(i).VS
            Next
            ' E.g. 3 compressors, each with FS 1 and VS 0, give compcount 3 and a limit of 3 × 2 =
            ' 6. A count of 7 hides the sizing values and shows "> 6" instead.
            If limitnumber Then
                If nOilCooler > compcount * n_oilcooler_max Then
                    n = False
                End If
            End If
            With frmMainScreen
                tblOilCooler.Columns.Add("", "")
                tblOilCooler(1, 0).Value = box_OilCoolerName.SelectedItem
                If n Then
                    tblOilCooler(1, 1).Value = nOilCooler
                    ' Total capacity of all units at the current inlet temperature with the oil
                    ' flow split evenly, converted with gbUM(0).
                    tblOilCooler(1, 3).Value = .gbUM(0).CustomUMs(.RaffreddatoriOlio.Item(WOilselindex).CoolingCapacity(gbTambient, Ciclo.PTotalComp.OilMaxTemp, Ciclo.PTotalComp.OilMassFlow / nOilCooler) * nOilCooler)
                    ' Load as a percentage of installed capacity. E.g. a load of 15000 against 10
                    ' per unit × 2 units × 1000 = 20000 gives 75 %.
                    tblOilCooler(1, 4).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / (.RaffreddatoriOlio.Item(WOilselindex).CoolingCapacity(gbTambient, Ciclo.PTotalComp.OilMaxTemp, Ciclo.PTotalComp.OilMassFlow / nOilCooler) * nOilCooler * 1000)) * 100, 2) & " %"
                    tblOilCooler(1, 5).Value = .gbUM(14).CustomUMs(.RaffreddatoriOlio.Item(WOilselindex).Max_OilFlow * nOilCooler)
                    ' Oil flow as a percentage of the combined maximum oil flow. E.g. 100 against
                    ' 40 × 3 = 120 gives 83.33 %.
                    tblOilCooler(1, 6).Value = Math.Round(.Ciclo.PTotalComp.OilMassFlow / (.RaffreddatoriOlio.Item(WOilselindex).Max_OilFlow * nOilCooler) * 100, 2) & " %"
                    tblOilCooler(1, 7).Value = .gbUM(3).CustomUMs(.RaffreddatoriOlio.Item(WOilselindex).AirFlow * nOilCooler)
                Else
                    ' Over the limit, the count row shows the limit, the capacity row shows a
                    ' message with the per-compressor maximum, and the other sizing rows show "-".
                    tblOilCooler(1, 1).Value = "> " & CStr(compcount * n_oilcooler_max)
                    tblOilCooler(1, 3).Value = gbDizionario.Desc2(2158) & " > " & CStr(n_oilcooler_max)
                    tblOilCooler(1, 4).Value = "-"
                    tblOilCooler(1, 5).Value = "-"
                    tblOilCooler(1, 6).Value = "-"
                    tblOilCooler(1, 7).Value = "-"
                End If

                ' Rows 9 to 14 show the cycle's own data whether or not the limit was exceeded;
                ' row 15 is a heading.
                tblOilCooler(1, 9).Value = .gbUM(0).CustomUMs(.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000)
                tblOilCooler(1, 10).Value = .gbUM(14).CustomUMs(.Ciclo.PTotalComp.OilMassFlow)
                tblOilCooler(1, 11).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tdis_FS)
                tblOilCooler(1, 12).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.OilMaxTemp)
                ' A stored outlet temperature of 0 is shown as "-" rather than as a converted
                ' value.
                If .Ciclo.PTotalComp.OilCoolerOutletTemp_FS = 0 Then
                    tblOilCooler(1, 13).Value = "-"
                Else
                    tblOilCooler(1, 13).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.OilCoolerOutletTemp_FS)
                End If

                tblOilCooler(1, 14).Value = .gbUM(5).CustomUMs(gbTambient)
                ' Rows 16 to 19 hold the operating temperatures, each converted with gbUM(5).
                tblOilCooler(1, 16).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Te)
                tblOilCooler(1, 17).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tasp)
                tblOilCooler(1, 18).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tc)
                tblOilCooler(1, 19).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tliq)
            End With
        ElseIf opt_water.Checked Then
            ' Water layout: 28 rows, with headings at rows 2, 9, 16 and 23. The first two headings
            ' open one block each for configuration 1 and configuration 0: a passes row followed
            ' by five value rows.
            Dim cRowDef(27) As String
            cRowDef(0) = gbDizionario.Desc2(070) 'Brand
            cRowDef(1) = gbDizionario.Desc2(2026) 'no.
            cRowDef(2) = gbDizionario.Desc2(304) & " 1"
            cRowDef(3) = gbDizionario.Desc2(289)
            cRowDef(4) = gbDizionario.Desc2(273) & ", " & gbDizionario.Desc2(2078)
            cRowDef(5) = gbDizionario.Desc2(2075) & " (" & gbDizionario.Desc2(273) & ")"
            cRowDef(6) = gbDizionario.Desc2(2016)
            cRowDef(7) = gbDizionario.Desc2(2015)
            cRowDef(8) = gbDizionario.Desc2(292)
            cRowDef(9) = gbDizionario.Desc2(304) & " 2"
            cRowDef(10) = gbDizionario.Desc2(289)
            cRowDef(11) = gbDizionario.Desc2(273) & ", " & gbDizionario.Desc2(2078)
            cRowDef(12) = gbDizionario.Desc2(2075) & " (" & gbDizionario.Desc2(273) & ")"
            cRowDef(13) = gbDizionario.Desc2(2016)
            cRowDef(14) = gbDizionario.Desc2(2015)
            cRowDef(15) = gbDizionario.Desc2(292)
            cRowDef(16) = gbDizionario.Desc2(305)
            cRowDef(17) = gbDizionario.Desc2(2009)
            cRowDef(18) = gbDizionario.Desc2(2002)
            cRowDef(19) = gbDizionario.Desc2(2010)
            cRowDef(20) = gbDizionario.Desc2(098) & ", " & gbDizionario.Desc2(264)
            cRowDef(21) = gbDizionario.Desc2(2013)
            cRowDef(22) = gbDizionario.Desc2(2014)
            cRowDef(23) = gbDizionario.Desc2(306)
            cRowDef(24) = gbDizionario.Desc2(143)
            cRowDef(25) = gbDizionario.Desc2(096)
            cRowDef(26) = gbDizionario.Desc2(144)
            cRowDef(27) = gbDizionario.Desc2(103)

            For i As Integer = 0 To cRowDef.Count() - 1
                tblOilCooler.Rows.Add()
                tblOilCooler(0, i).Value = cRowDef(i)
                tblOilCooler(0, i).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                If i = 2 Or i = 9 Or i = 16 Or i = 23 Then
                    tblOilCooler(0, i).Style.Font = New Font(tblOilCooler.Font, FontStyle.Bold)
                End If
            Next
            With frmMainScreen
                ' Riga walks the value column in step with cRowDef. Each heading is skipped by a
                ' bare increment, so adding or removing one write shifts every later row and
                ' breaks the printed and exported layout.
                Dim Riga As Integer = 0
                Dim mgOnew As Double = -1
                Dim mgOnow As Double = -1
                gbConfigWaterOilCooler = 1

                tblOilCooler.Columns.Add("", "")
                tblOilCooler(1, Riga).Value = box_OilCoolerName.SelectedItem
                Riga += 1 ' Incrementa Riga
                ' A per-unit flow below the model's minimum shows the count as ">= n". During
                ' setup, when the search was skipped, this is also where Risultato becomes -2.
                If gbOilM_OilCooler / nOilCooler < .RaffreddatoriOlio.OilCooler_Water(WOilselindex).Min_OilFlow Then
                    tblOilCooler(1, Riga).Value = ">= " & CStr(nOilCooler)
                    If Inizializzazione Then Risultato = -2
                Else
                    tblOilCooler(1, Riga).Value = nOilCooler
                End If
                Riga += 1 ' Incrementa Riga
                Riga += 1 ' Incrementa Riga
                ' Pass count for configuration 1, written to row 3.
                tblOilCooler(1, Riga).Value = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).Npassi(gbConfigWaterOilCooler)
                Riga += 1 ' Incrementa Riga
                ' Codes -2 and -3 mean the oil flow is outside the model's range. No water flow is
                ' computed for them, and the code is kept for the message.
                If Risultato <> -2 AndAlso Risultato <> -3 Then
                    Risultato = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler)
                End If

                Dim stringa As String = ""
                Dim suggerimento As String = "-"
                ' Messages in order of priority: inlet temperature not below the max oil
                ' temperature; -3; -2; water outlet temperature at or above the max oil
                ' temperature; -1, which still counts as usable and adds a hint; 0, which fails
                ' with a text chosen by the pressure drop at maximum water flow. A positive flow
                ' leaves n True and no message.
                If gbTambient >= gbTo_Oil Then
                    n = False
                    stringa = .gbDizionario.Desc2(298)
                Else
                    If Risultato = -3 Then
                        n = False
                        stringa = .gbDizionario.Desc2(299)
                    ElseIf Risultato = -2 Then
                        n = False
                        stringa = .gbDizionario.Desc2(300)
                        suggerimento = .gbDizionario.Desc2(301)
                    Else
                        If .RaffreddatoriOlio.OilCooler_Water(WOilselindex).ToutWater(gbConfigWaterOilCooler) >= .Ciclo.PTotalComp.OilMaxTemp Then
                            n = False
                            stringa = .gbDizionario.Desc2(296)
                            suggerimento = .gbDizionario.Desc2(297)
                        ElseIf Risultato = -1 Then
                            n = True
                            stringa = .gbDizionario.Desc2(293)
                            ' The inlet temperature from IncreaseTinWater is rounded up to one
                            ' decimal, e.g. 31.23 becomes 31.3. If the result is positive it goes
                            ' into the hint; otherwise the hint uses the DecreaseTinWater result
                            ' rounded down to one decimal.
                            Dim RoundedWinFLow As Double = (Math.Ceiling(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).IncreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, .RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler), gbConfigWaterOilCooler) * 10)) / 10
                            If RoundedWinFLow > 0 Then
                                suggerimento = .gbDizionario.Desc2(302) & "(min " & .gbUM(5).CustomUMs(RoundedWinFLow) & "°C)"
                            Else
                                suggerimento = .gbDizionario.Desc2(303) & "(min " & CStr(Math.Floor((.RaffreddatoriOlio.OilCooler_Water(WOilselindex).DecreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler) * 10)) / 10) & "°C)"
                            End If

                        ElseIf Risultato = 0 Then
                            n = False
                            ' Decides between the two failure texts: the pressure drop at the
                            ' model's maximum water flow for this configuration is compared with
                            ' gbMaxPDropWater.
                            If .RaffreddatoriOlio.OilCooler_Water(WOilselindex).PressureDrop(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).Max_WaterFlow(gbConfigWaterOilCooler), gbConfigWaterOilCooler) >= gbMaxPDropWater Then
                                stringa = .gbDizionario.Desc2(295)
                            Else
                                stringa = .gbDizionario.Desc2(294)
                            End If
                        End If
                    End If
                End If

                ' A failure fills the five value rows with the message, the hint and three dashes,
                ' so Riga advances by five in every branch and the next block starts at the same
                ' row.
                If n = False Then
                    tblOilCooler(1, Riga).Value = stringa
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = suggerimento
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = "-"
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = "-"
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = "-"
                    Riga += 1 ' Incrementa Riga
                ElseIf Risultato = -1 Then
                    ' With -1, the figures use the model's own WaterFlow for this configuration as
                    ' the water flow. Available exchange is MaxHeatExchange per unit times the
                    ' count, and effective exchange is the exchange at that flow.
                    Dim hexavailable As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).MaxHeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler) * nOilCooler
                    Dim Winlim As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler)
                    Dim hexeff As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).HeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, Winlim, gbConfigWaterOilCooler) * nOilCooler
                    If mostraTinWatereff Then
                        mgOnew = Math.Floor((.RaffreddatoriOlio.OilCooler_Water(WOilselindex).IncreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, Winlim, gbConfigWaterOilCooler) * 10)) / 10
                    End If

                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable)
                    Else
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable) & " (" & .gbUM(0).CustomUMs(hexeff) & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    If Not displayQeff Then
                        ' Required load over available exchange, e.g. a load of 12 against 16
                        ' available gives 75 %.
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %"
                    Else
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %" & " (" & Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexeff) * 100, 2) & " %" & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(3).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler) * nOilCooler)
                    Riga += 1 ' Incrementa Riga
                    ' Outlet temperature is the inlet temperature plus the load divided by flow ×
                    ' count / 3600 × 1000 × 4.186. E.g. load 10 with a flow of 1 on one unit:
                    ' 1/3600 × 1000 × 4.186 ≈ 1.163, and 10/1.163 ≈ 8.6, so an inlet of 30 gives
                    ' 38.6.
                    tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(gbTambient2 + (.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / (.RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler) * nOilCooler / (3600) * 1000 * 4.186)))
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(7).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).PressureDrop(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler), gbConfigWaterOilCooler))
                    Riga += 1 ' Incrementa Riga
                Else
                    Dim hexavailable As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).MaxHeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler) * nOilCooler
                    ' A positive Risultato is the per-unit water flow. It drives the effective
                    ' exchange, the total flow and the pressure drop, while the outlet temperature
                    ' comes from ToutWater.
                    Dim WinFlow As Double = Risultato
                    Dim hexeff As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).HeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, WinFlow, gbConfigWaterOilCooler) * nOilCooler
                    If mostraTinWatereff Then
                        mgOnew = Math.Floor((.RaffreddatoriOlio.OilCooler_Water(WOilselindex).IncreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, WinFlow, gbConfigWaterOilCooler) * 10)) / 10
                    End If

                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable)
                    Else
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable) & " (" & .gbUM(0).CustomUMs(hexeff) & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %"
                    Else
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %" & " (" & Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexeff) * 100, 2) & " %" & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(3).CustomUMs(WinFlow * nOilCooler)
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).ToutWater(gbConfigWaterOilCooler))
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(7).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).PressureDrop(WinFlow, gbConfigWaterOilCooler))
                    Riga += 1 ' Incrementa Riga
                End If
                ' The second block repeats the same steps for configuration 0.
                ' gbConfigWaterOilCooler stays at 0 after the grid is built, until the next search
                ' or display sets it.
                gbConfigWaterOilCooler = 0
                Riga += 1 ' Incrementa Riga
                ' Pass count for configuration 0, written to row 10 after the heading at row 9 is
                ' skipped.
                tblOilCooler(1, Riga).Value = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).Npassi(gbConfigWaterOilCooler)
                Riga += 1 ' Incrementa Riga
                If Risultato <> -2 AndAlso Risultato <> -3 Then
                    Risultato = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler)
                End If

                ' n and the texts are reset so the outcome of the first block doesn't carry into
                ' the second.
                n = True
                stringa = "-"
                suggerimento = "-"
                If gbTambient >= gbTo_Oil Then
                    n = False
                    stringa = .gbDizionario.Desc2(298)
                Else
                    If Risultato = -3 Then
                        n = False
                        stringa = .gbDizionario.Desc2(299)
                    ElseIf Risultato = -2 Then
                        n = False
                        stringa = .gbDizionario.Desc2(300)
                        suggerimento = .gbDizionario.Desc2(301)
                    Else
                        If .RaffreddatoriOlio.OilCooler_Water(WOilselindex).ToutWater(gbConfigWaterOilCooler) >= .Ciclo.PTotalComp.OilMaxTemp Then
                            n = False
                            stringa = .gbDizionario.Desc2(296)
                            suggerimento = .gbDizionario.Desc2(297)
                        ElseIf Risultato = -1 Then
                            n = True
                            stringa = .gbDizionario.Desc2(293)
                            Dim RoundedWinFLow As Double = (Math.Ceiling(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).IncreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, .RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler), gbConfigWaterOilCooler) * 10)) / 10
                            If RoundedWinFLow > 0 Then
                                suggerimento = .gbDizionario.Desc2(302) & "(min " & .gbUM(5).CustomUMs(RoundedWinFLow) & "°C)"
                            Else
                                suggerimento = .gbDizionario.Desc2(303) & "(min " & CStr(Math.Floor((.RaffreddatoriOlio.OilCooler_Water(WOilselindex).DecreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler) * 10)) / 10) & "°C)"
                            End If

                        ElseIf Risultato = 0 Then
                            n = False
                            If .RaffreddatoriOlio.OilCooler_Water(WOilselindex).PressureDrop(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).Max_WaterFlow(gbConfigWaterOilCooler), gbConfigWaterOilCooler) >= gbMaxPDropWater Then
                                stringa = .gbDizionario.Desc2(295)
                            Else
                                stringa = .gbDizionario.Desc2(294)
                            End If
                        End If
                    End If
                End If

                If n = False Then
                    tblOilCooler(1, Riga).Value = stringa
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = suggerimento
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = "-"
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = "-"
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = "-"
                    Riga += 1 ' Incrementa Riga
                ElseIf Risultato = -1 Then
                    Dim hexavailable As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).MaxHeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler) * nOilCooler
                    Dim Winlim As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler)
                    Dim hexeff As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).HeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, Winlim, gbConfigWaterOilCooler) * nOilCooler
                    If mostraTinWatereff Then
                        ' Same inlet-temperature figure as mgOnew, but for configuration 0; it
                        ' stays -1 when this block failed.
                        mgOnow = Math.Floor((.RaffreddatoriOlio.OilCooler_Water(WOilselindex).IncreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, Winlim, gbConfigWaterOilCooler) * 10)) / 10
                    End If

                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable)
                    Else
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable) & " (" & .gbUM(0).CustomUMs(hexeff) & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %"
                    Else
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %" & " (" & Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexeff) * 100, 2) & " %" & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(3).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler) * nOilCooler)
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(gbTambient2 + (.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / (.RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler) * nOilCooler / (3600) * 1000 * 4.186)))
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(7).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).PressureDrop(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).WaterFlow(gbConfigWaterOilCooler), gbConfigWaterOilCooler))
                    Riga += 1 ' Incrementa Riga
                Else
                    Dim hexavailable As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).MaxHeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, gbConfigWaterOilCooler) * nOilCooler
                    Dim WinFlow As Double = Risultato
                    Dim hexeff As Double = .RaffreddatoriOlio.OilCooler_Water(WOilselindex).HeatExchange(gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, WinFlow, gbConfigWaterOilCooler) * nOilCooler
                    If mostraTinWatereff Then
                        mgOnow = Math.Floor((.RaffreddatoriOlio.OilCooler_Water(WOilselindex).IncreaseTinWater(gbCoolingCapacity / nOilCooler, gbTambient, gbTo_Oil, ToutOil, gbOilM_OilCooler / nOilCooler, WinFlow, gbConfigWaterOilCooler) * 10)) / 10
                    End If

                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable)
                    Else
                        tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(hexavailable) & " (" & .gbUM(0).CustomUMs(hexeff) & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    If Not displayQeff Then
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %"
                    Else
                        tblOilCooler(1, Riga).Value = Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexavailable) * 100, 2) & " %" & " (" & Math.Round((.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000 / hexeff) * 100, 2) & " %" & ")"
                    End If
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(3).CustomUMs(WinFlow * nOilCooler)
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).ToutWater(gbConfigWaterOilCooler))
                    Riga += 1 ' Incrementa Riga
                    tblOilCooler(1, Riga).Value = .gbUM(7).CustomUMs(.RaffreddatoriOlio.OilCooler_Water(WOilselindex).PressureDrop(WinFlow, gbConfigWaterOilCooler))
                    Riga += 1 ' Incrementa Riga
                End If

                ' Skips the heading at row 16; the load, oil flow, discharge and oil temperatures,
                ' and water inlet then go to rows 17 to 22.
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(0).CustomUMs(.Ciclo.PTotalComp.OilCoolingCapacity_FS / 1000)
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(14).CustomUMs(.Ciclo.PTotalComp.OilMassFlow)
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tdis_FS)
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.OilMaxTemp)
                Riga += 1 ' Incrementa Riga
                ' Row 21 shows the ToutOil value computed in Load, the same value passed to every
                ' water-cooler call.
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(ToutOil)
                Riga += 1 ' Incrementa Riga
                If Not mostraTinWatereff Then
                    tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(gbTambient)
                Else
                    ' Both inlet figures are shown; a value of -1 means the matching block never
                    ' computed one.
                    tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(gbTambient) & " (config1: " & mgOnew & "; Config2: " & mgOnow & ")"
                End If

                ' Skips the heading at row 23; the operating temperatures go to rows 24 to 27.
                Riga += 2 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Te)
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tasp)
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tc)
                Riga += 1 ' Incrementa Riga
                tblOilCooler(1, Riga).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tliq)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Asks for print options in frm_print, then for a printer, then previews PrintDocument1.
    ''' Cancelling either dialog ends without a preview.
    ''' </summary>
    Private Sub cmd_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Print.Click
        ' A failure in any of the dialogs is reported, and frm_print is still disposed.
        Try
        If frm_print.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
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

    ''' <summary>
    ''' Resets paging before each print or preview run; PrintPage reads these fields and advances
    ''' the index.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        gbIndexPage = 1      'indexpage indica la pagina attuale
        gbTotPage = 1        'indicherà il n° di pagine totali del documento

    End Sub

    ''' <summary>
    ''' Draws a whole page: the logo, the title line, the customer lines and a footer with the page
    ''' number. The first page also gets the grid as a two-column list, with the heading rows chosen
    ''' from the water or air layout so they match what AggiornaVista built.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim defaultfont As New Font("Arial", 7, FontStyle.Regular)
        Dim listfont As New Font("Arial", 8.5, FontStyle.Regular)
        Dim titlefont2 As New Font("Arial", 8, FontStyle.Bold)
        Dim titlefont2B As New Font("Arial", 8.5, FontStyle.Italic)
        Dim smallfont As New Font("Arial", 7, FontStyle.Bold)
        Dim contentsfont As New Font("Arial", 10, FontStyle.Regular)
        Dim titlefont As New Font("Arial", 11, FontStyle.Bold)
        Dim subtitlefont As New Font("Arial", 10, FontStyle.Italic)
        Dim listfontB As New Font("Arial", 8.5, FontStyle.Bold)
        Dim defaultfontB As New Font("Arial", 7.5, FontStyle.Regular)
        Dim titlefont2C As New Font("Arial", 8, FontStyle.Bold)
        Dim P As New Pen(Brushes.Black)

        With frmMainScreen

            'oggetti di utilità
            Dim sf As New StringFormat
            Dim sfTitle As New StringFormat
            Dim sfRight As New StringFormat

            Dim returnitem As Integer

            Dim W As Integer
            Dim H As Integer
            Dim ySpace As Integer = 14 'distanza verticale costante della pagina
            ' Drawing extends 30 units past each side of the margin box. larg_col_Black0 is the
            ' midpoint between those two edges, and the units of the values are centred there.
            Dim marginoX As Integer = CInt(e.MarginBounds.Left - (30))
            Dim marginoX1 As Integer = CInt(e.MarginBounds.Left + e.MarginBounds.Width + (30))
            Dim larg_col_Black0 As Integer = CInt((marginoX1 + marginoX) / 2)
            Dim larg_col_Black3 As Integer = CInt((larg_col_Black0 + marginoX) * 5 / 9 + (10 / 2))
            Dim larg_col_Black4 As Integer = larg_col_Black3 + 50
            Dim marginoY As Integer = CInt((e.MarginBounds.Bottom) + ySpace)

            Dim pArial2 As New Pen(Brushes.SteelBlue, 1.5)
            Dim pArial3 As New Pen(Brushes.SteelBlue, 2.0)

            Dim contatore As Integer = 0
            Dim flag As Boolean = opt_water.Checked
            Dim str As String

            Dim Yposition4 As Integer
            Dim YpositionCliente As Integer = 114 - ySpace
            Dim tend As Integer
            Dim ending(2) As String
            ending(0) = .gbDizionario.Desc2(2111) & ": "
            ending(1) = .gbDizionario.Desc2(2112) & ": "
            ending(2) = .gbDizionario.Desc2(250) & ": "

            sfRight.Alignment = StringAlignment.Far
            sfRight.LineAlignment = StringAlignment.Center
            ' The logo is loaded from the application folder for each page and released by Using
            ' once it has been drawn.
            Using logo As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
                e.Graphics.DrawImage(logo, marginoX, 50, 157, 64)
            End Using
            Yposition4 = 134
            ' Right-aligned title with the application version as major.minor.revision and today's
            ' date.
            e.Graphics.DrawString("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today, titlefont2B, Brushes.SteelBlue, CInt(marginoX1), Yposition4, sfRight)
            Yposition4 += 8
            e.Graphics.DrawLine(Pens.SteelBlue, marginoX, Yposition4, CInt(marginoX1), Yposition4)

            sfRight.LineAlignment = StringAlignment.Near
            ' Customer lines are drawn from index 2 down to 0, each one moving up by ySpace.
            ' Non-empty lines stack upward from the starting position, and empty ones leave no
            ' gap.
            For br = 2 To 0 Step -1
                If Trim$(.gbCustomerLines(br)) <> "" Then
                    e.Graphics.DrawString(ending(br) & .gbCustomerLines(br), listfont, Brushes.Black, CInt(marginoX1), YpositionCliente, sfRight)
                    YpositionCliente -= ySpace
                End If
            Next
            e.Graphics.DrawLine(Pens.SteelBlue, marginoX, CInt(((e.MarginBounds.Bottom) + ySpace)), marginoX1, marginoY)
            sfTitle.Alignment = StringAlignment.Far
            e.Graphics.DrawString(.gbDizionario(721), titlefont2B, Brushes.Black, marginoX1, marginoY - ySpace, sfTitle)

            ' Page number as "index / total" near the bottom of the page.
            e.Graphics.DrawString(gbIndexPage & " / " & gbTotPage, titlefont2C, Brushes.Black, marginoX1, e.PageBounds.Bottom - 2.5 * ySpace, sfTitle)

            Dim stringa As String = "WELREVIO SPA "
            e.Graphics.DrawString(stringa, titlefont2C, Brushes.Black, marginoX + 25, e.PageBounds.Bottom - 5 * ySpace)
            ' Measures the first footer string so the second string starts right after it on the
            ' same line.
            Dim posizione As Size = Size.Round(e.Graphics.MeasureString(stringa, titlefont2C, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
            stringa = "   - via Roma 1, IT 00000 Città - +39-000-0000000 - info@company.example - www.company.example"
            e.Graphics.DrawString(stringa, defaultfontB, Brushes.Black, marginoX + 25 + posizione.Width, e.PageBounds.Bottom - 5 * ySpace)


            sf.LineAlignment = StringAlignment.Near
            sf.Alignment = StringAlignment.Center
            ' The grid is printed on the first page only.
            If gbIndexPage = 1 Then

                Yposition4 += ySpace

                e.Graphics.FillRectangle(Brushes.SteelBlue, CInt(marginoX), CInt(Yposition4), CInt(marginoX1 - marginoX), CInt(ySpace * 1.5))
                e.Graphics.DrawString(.gbDizionario.Desc2(260) & ":", titlefont, Brushes.White, marginoX, CInt(Yposition4))
                Yposition4 = CInt(Yposition4 + ySpace * 1.5)

                For br = 0 To tblOilCooler.Rows.Count - 1
                    ' Heading rows get a thicker line and bold text. The indices follow the water
                    ' layout (2, 9, 16, 23) or the air layout (2, 8, 15), picked by the water
                    ' option.
                    If (br = 2 OrElse br = 9 OrElse br = 16 OrElse br = 23) AndAlso flag = True Then
                        e.Graphics.DrawLine(pArial3, marginoX, Yposition4, marginoX1, Yposition4)
                        e.Graphics.DrawString(tblOilCooler(0, br).Value, listfontB, Brushes.Black, marginoX, Yposition4)
                    ElseIf (br = 2 OrElse br = 8 OrElse br = 15) AndAlso flag = False Then
                        e.Graphics.DrawLine(pArial3, marginoX, Yposition4, marginoX1, Yposition4)
                        e.Graphics.DrawString(tblOilCooler(0, br).Value, listfontB, Brushes.Black, marginoX, Yposition4)
                    Else
                        e.Graphics.DrawLine(Pens.LightSteelBlue, marginoX, Yposition4, marginoX1, Yposition4)
                        e.Graphics.DrawString(tblOilCooler(0, br).Value, listfont, Brushes.Black, marginoX, Yposition4)
                    End If

                    ' Values are split on spaces. Three or more parts are drawn whole,
                    ' right-aligned. Two parts put the number at the right edge and the unit
                    ' centred at larg_col_Black0, except on row 1, where ">= n" or "> n" stays
                    ' together. One part is right-aligned. E.g. "12.5 unit" draws 12.5 on the
                    ' right and "unit" in the middle.
                    If tblOilCooler(1, br).Value <> Nothing Then
                        Dim splittato As String() = tblOilCooler(1, br).Value.ToString.Split(" ")
                        If splittato.Length > 2 Then
                            e.Graphics.DrawString(tblOilCooler(1, br).Value.ToString, listfont, Brushes.Black, CInt(marginoX1), Yposition4, sfRight)
                        ElseIf splittato.Length > 0 Then
                            If splittato.Length = 2 AndAlso br = 1 Then
                                e.Graphics.DrawString(tblOilCooler(1, br).Value.ToString, listfont, Brushes.Black, CInt(marginoX1), Yposition4, sfRight)
                            Else
                                e.Graphics.DrawString(splittato(0), listfont, Brushes.Black, CInt(marginoX1), Yposition4, sfRight)
                                If splittato.Length = 2 Then e.Graphics.DrawString(splittato(1), listfont, Brushes.Black, CInt(larg_col_Black0), Yposition4, sf)
                            End If
                        End If
                    End If

                    Yposition4 = CInt(Yposition4 + ySpace)
                Next

                e.Graphics.DrawLine(pArial3, marginoX, Yposition4, marginoX1, Yposition4)
            End If

            ' Since gbTotPage is 1 at the start of every run, the first page sets HasMorePages to
            ' False.
            If gbIndexPage < gbTotPage Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If

            gbIndexPage += 1

            ' The fonts, pens and string formats created for this page are released before
            ' returning.
            defaultfont.Dispose()
            listfont.Dispose()
            titlefont2.Dispose()
            titlefont2B.Dispose()
            smallfont.Dispose()
            contentsfont.Dispose()
            titlefont.Dispose()
            subtitlefont.Dispose()
            defaultfontB.Dispose()
            titlefont2C.Dispose()
            listfontB.Dispose()
            pArial2.Dispose()
            pArial3.Dispose()
            P.Dispose()

            sf.Dispose()
            sfRight.Dispose()
            sfTitle.Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Copies the grid to the clipboard as text. It writes a title line with the version and date,
    ''' a heading line, then one line per row. Each row line has the label and the value split at
    ''' its spaces into two tab-separated parts, e.g. "12.5 unit" becomes label, 12.5, unit; only
    ''' the first two parts of a value are copied.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmd_Export.Click
        Dim appunti As New LibreriaUtility.Appunti
        With appunti
            .Clear()
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today & vbCr)
            .AddText(gbDizionario.Desc2(260) & ":" & vbCr)
            For i As Integer = 0 To tblOilCooler.RowCount - 1
                If tblOilCooler(1, i).Value <> Nothing Then
                    Dim splittato As String() = tblOilCooler(1, i).Value.ToString.Split(" ")
                    If splittato.Length > 1 Then
                        .AddText(tblOilCooler(0, i).Value & vbTab & splittato(0) & vbTab & splittato(1) & vbCr)
                    Else
                        .AddText(tblOilCooler(0, i).Value & vbTab & splittato(0) & vbCr)
                    End If
                Else
                    ' Rows without a value, such as headings, get the label followed by an empty
                    ' field.
                    .AddText(tblOilCooler(0, i).Value & vbTab & tblOilCooler(1, i).Value & vbCr)
                End If
            Next
        End With
        My.Computer.Clipboard.SetText(appunti.GetText)
        MsgBox(gbDizionario.Desc2(2115), MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Opens the oil cooler information PDF from the application's doc folder in a maximised window
    ''' through the shell. Any failure shows a critical message instead.
    ''' </summary>
    Private Sub cmd_InfoOilCooler_Click(sender As Object, e As EventArgs) Handles cmd_InfoOilCooler.Click
        Dim newImage As New Process

        With frmMainScreen
            Try
                System.Diagnostics.Process.Start(New ProcessStartInfo(Application.StartupPath & "\doc\Info - Oil Coolers.pdf") With {.WindowStyle = ProcessWindowStyle.Maximized})
            Catch
                MsgBox("PDF " & .gbDizionario.Desc2(281), MsgBoxStyle.Critical)
            End Try
        End With


    End Sub


    Private Sub tblOilCooler_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles tblOilCooler.CellPainting
        If Not opt_Air.Checked Then
            ' ColumnIndex >= 0 leaves the row-header cells to default painting.
            If (e.RowIndex = 1 Or e.RowIndex = 8 Or e.RowIndex = 15 Or e.RowIndex = 22) AndAlso e.ColumnIndex >= 0 Then
                e.Paint(e.CellBounds, e.PaintParts)
                Dim color As Drawing.Pen = Drawing.Pens.SteelBlue
                e.Graphics.DrawLine(color, e.CellBounds.Left, e.CellBounds.Bottom - 2, e.CellBounds.Right, e.CellBounds.Bottom - 2)
                ' Handled stops the grid from painting these cells again over the line.
                e.Handled = True
            End If
        Else
            If (e.RowIndex = 1 Or e.RowIndex = 7 Or e.RowIndex = 14) AndAlso e.ColumnIndex >= 0 Then
                e.Paint(e.CellBounds, e.PaintParts)
                Dim color As Drawing.Pen = Drawing.Pens.SteelBlue
                e.Graphics.DrawLine(color, e.CellBounds.Left, e.CellBounds.Bottom - 2, e.CellBounds.Right, e.CellBounds.Bottom - 2)
                e.Handled = True
            End If
        End If
    End Sub

End Class
