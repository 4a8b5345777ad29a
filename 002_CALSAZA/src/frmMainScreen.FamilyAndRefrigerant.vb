' Reacts to the family and refrigerant combo boxes of the main form by resetting the inputs,
' compressor lists and control layout that depend on them. box_Family_SelectedIndexChanged takes
' one of two paths. For a normal family it loads the refrigerants, default temperatures, speed or
' connection boxes and economiser inputs. If the family carries an ExternalApp string, it shows a
' message, opens a file or switches the form into air condensing unit mode. Picking the family's
' starting refrigerant raises box_Refrigerant_SelectedIndexChanged, which rebuilds Compressori and
' refills the six compressor boxes, keeping earlier picks whose names survive. Shared global flags
' steer both handlers: gbAppTrue marks a selection the code restores itself, gbIsAirCondUnit picks
' the air unit path, and gbStart, gbConsenso and gbConsensoPopola are switched around the updates.
Option Strict Off
Option Explicit On

Imports CALSAZA.UnitConversion
Imports System.IO
Imports CALSAZA.LibreriaPerTab
Imports System.Math
Imports System.Drawing.Drawing2D


Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the form for the family just chosen. Every path, including the re-entries caused by
    ''' restoring the selection, ends by clearing gbStart and calling CalcolaPerformance.
    ''' </summary>
    Private Sub box_Family_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_Family.SelectedIndexChanged

        Dim i As Integer
        Dim indexIndex As Integer
        Dim boxSelectedConnection As ComboBox
        Dim boxSelectedCheckConn As CheckBox
        Dim blockLoop As Boolean

        ' gbStart stays True for the whole update and is only cleared just before
        ' CalcolaPerformance at the end of this handler.
        gbStart = True
        blockLoop = False
        indexIndex = box_Family.SelectedIndex

        ' An empty ExternalApp means a plain compressor family whose data is loaded into the form;
        ' any other value is handled by the Select Case on its prefix further down.
        If Famiglie(indexIndex, "index").ExternalApp = "" Then 'Household Air Conditioner family is not selected

            gbIsAirCondUnit = False
            ' When the code itself puts the previous family back after handling an external entry,
            ' gbAppTrue is True. That re-entry skips the whole set-up and only resets the flag.
            If gbAppTrue = False Then 'gbAppTrue = False -> no application has been started

                gbFamigliaSelezionata = indexIndex ' variabile globale identificante la famgilia selezionata (viene utilizzata nel salvataggio progetto)

                box_Refrigerant.Items.Clear()

                ' CountRef and the family's default indexer give the refrigerant names; the list
                ' is cleared first so that names from the previous family do not remain.
                For i = 0 To Famiglie(indexIndex, "index").CountRef - 1
                    box_Refrigerant.Items.Add(Famiglie(indexIndex, "index")(i)) 'assign the set of refrigerants that can work with the selected compressor's family
                Next i
                ' Changing the selected refrigerant raises box_Refrigerant_SelectedIndexChanged,
                ' which rebuilds Compressori. That is why the Compressori(0, "index") reads below
                ' come after this line.
                box_Refrigerant.SelectedItem = Famiglie(indexIndex, "index").startRef 'assign the suggested refrigerant for the selected compressor's family

                box_SkTk.Visible = False

                LibreriaGrafica.CalcolaEstremiGrafico()
                GestisciLimitiInput()
                '

                ud_Tc.Value = gbUM(5).CustomUM(Famiglie(indexIndex, "index").Tc_Start)
                lbl_Tc_UM.Text = gbUM(5).Unità
                ud_Te.Value = gbUM(5).CustomUM(Famiglie(indexIndex, "index").Te_Start)
                lbl_Te_UM.Text = gbUM(5).Unità

                ' IsSub fixes the reference choice. True forces index 0 (saturation) and hides the
                ' choice. False shows it and preselects index 1 (dew/bubble), which drives the
                ' subcooling set-up just below.
                If Famiglie(indexIndex, "index").IsSub = True Then ' Switch to saturatetemperature -> No sk/tk option
                    lbl_SkTk.Visible = False
                    box_SkTk.Visible = False
                    box_SkTk.SelectedIndex = 0
                Else ' Switch to dew/bubble -> Enable sk/tk option
                    lbl_SkTk.Visible = True
                    box_SkTk.Visible = True
                    box_SkTk.SelectedIndex = 1
                End If

                'aggiunto il set del subcooling alla prima inizializzazione della famiglia
                If box_SkTk.SelectedIndex = 0 Then ' saturation temperatures
                    ' A stored value of 999 means the compressor has no reference liquid
                    ' temperature. In that case the subcooling difference SC_Ref is used instead,
                    ' and lbl_SC_ref shows whichever reference was picked.
                    If Compressori(0, "index").Tliq_Ref <> 999 Then
                        box_SC.SelectedIndex = 1 'Receiver Outlet Temp
                        ud_SC.Value = gbUM(5).CustomUM(Compressori(0, "index").Tliq_Ref)
                        lbl_SC_UM.Text = gbUM(5).Unità
                        lbl_SC_ref.Text = "- " & gbDizionario.Desc2(103) & " = " & gbUM(5).CustomUMs(Compressori(0, "index").Tliq_Ref)
                    Else
                        box_SC.SelectedIndex = 0 'Subcooling
                        ud_SC.Value = gbUM(6).CustomUM(Compressori(0, "index").SC_Ref)
                        lbl_SC_UM.Text = gbUM(6).Unità
                        lbl_SC_ref.Text = "- " & gbDizionario.Desc2(102) & " = " & gbUM(6).CustomUMs(Compressori(0, "index").SC_Ref)
                    End If
                Else ' dew/bubble
                    ' The default of 90 in gbUM(7) is applied only when Suggest GCP was off. The
                    ' box is then forced on, so the check near the end of this branch disables
                    ' ud_SC on this path.
                    If ck_SuggestGCP.Checked = False Then
                        box_SC.SelectedIndex = 0 'Subcooling
                        ud_SC.Value = gbUM(7).CustomUM(90)
                        lbl_SC_UM.Text = gbUM(7).Unità
                    End If

                    ' presenza checkbox Suggest GCP
                    ck_SuggestGCP.Visible = True
                    ck_SuggestGCP.Checked = True
                    '

                End If

                ' The same 999 rule applies to suction. Tasp_Ref is an absolute suction
                ' temperature (index 1); without it, the superheat OH_Ref (index 0) is used.
                If Compressori(0, "index").Tasp_Ref <> 999 Then
                    box_OH.SelectedIndex = 1
                    ud_OH.Value = gbUM(5).CustomUM(Compressori(0, "index").Tasp_Ref)
                    lbl_OH_UM.Text = gbUM(5).Unità

                    lbl_OH_ref.Text = "- " & gbDizionario.Desc2(96) & " = " & gbUM(5).CustomUMs(Compressori(0, "index").Tasp_Ref)

                Else
                    box_OH.SelectedIndex = 0

                    ud_OH.Value = gbUM(6).CustomUM(Compressori(0, "index").OH_Ref)
                    lbl_OH_UM.Text = gbUM(6).Unità

                    lbl_OH_ref.Text = "- " & gbDizionario.Desc2(95) & " = " & gbUM(6).CustomUMs(Compressori(0, "index").OH_Ref)

                End If


                ' The evaporator overheat starts at 100 in percent mode (index 1), whatever family
                ' is chosen.
                box_EvOH.SelectedIndex = 1
                ud_EvOH.Value = 100
                lbl_EvOH_UM.Text = "%"

                ' The target value 5 is given in the stored unit and converted through gbUM(0) for
                ' display.
                ud_QTarget.Value = gbUM(0).CustomUM(5)
                lbl_QTarget_UM.Text = gbUM(0).Unità

                'Modifica al fine di rendere compatibile il programma con il nuovo database
                popolaMotoriDisp()


                ' If popolaMotoriDisp leaves box_pSupDisp with no selection, the speed list for
                ' box_Comp_1 is offered and the connection boxes are hidden. Otherwise the speed
                ' list is emptied and the connection boxes are shown.
                If box_pSupDisp.SelectedIndex < 0 Then

                    box_speedDisp.Visible = True
                    box_speedDisp.Items.Clear()
                    ' Both speed entries come from the compressor selected in box_Comp_1: NomSpeed
                    ' is labelled 50 Hz and Speed60Hz is labelled 60 Hz, converted through
                    ' gbUM(8).
                    box_speedDisp.Items.Add(gbUM(8).CustomUM(Compressori(box_Comp_1.SelectedIndex, "index").NomSpeed) & " " & gbUM(8).Unità & " (" & "50 Hz" & ")")
                    box_speedDisp.Items.Add(gbUM(8).CustomUM(Compressori(box_Comp_1.SelectedIndex, "index").Speed60Hz) & " " & gbUM(8).Unità & " (" & "60 Hz" & ")")

                    'aggiunto dopo l'inserire della possibilità di cambiare l'unita di misura in 60Hz
                    If gbUM(16).Unità = "50 Hz" Then
                        box_speedDisp.SelectedIndex = 0 ' corrisponde a 50Hz
                    Else
                        box_speedDisp.SelectedIndex = 1 ' corrisponde a 60Hz
                    End If

                    lbl_conn.Visible = False
                    box_conn_1.Visible = False

                    ' The walk starts at slot 2 and stops at the first unchecked ck_Ci or at i =
                    ' 6. For example, with ck_C2 and ck_C3 checked and ck_C4 unchecked, box_conn_2
                    ' and box_conn_3 are hidden and the loop stops at i = 4.
                    i = 2
                    boxSelectedConnection = DirectCast(Panel2.Controls("box_conn_" & i), ComboBox)
                    boxSelectedCheckConn = DirectCast(Panel2.Controls("ck_C" & i), CheckBox)

                    ' Or evaluates both sides, so ck_C6 is read when i reaches 6. That means a
                    ' control with that name must exist in Panel2.
                    Do Until i >= 6 Or boxSelectedCheckConn.Checked = False
                        boxSelectedConnection.Visible = False

                        i = i + 1
                        boxSelectedConnection = DirectCast(Panel2.Controls("box_conn_" & i), ComboBox)
                        boxSelectedCheckConn = DirectCast(Panel2.Controls("ck_C" & i), CheckBox)
                    Loop

                    ck_automaticConn.Visible = False
                    '

                Else

                    box_speedDisp.Visible = False
                    box_speedDisp.Items.Clear()

                    lbl_conn.Visible = True
                    box_conn_1.Visible = True

                    i = 2

                    boxSelectedConnection = DirectCast(Panel2.Controls("box_conn_" & i), ComboBox)
                    boxSelectedCheckConn = DirectCast(Panel2.Controls("ck_C" & i), CheckBox)
                    ' This is the same walk as the hiding loop above, run in reverse: the
                    ' connection boxes of consecutive checked slots from 2 to 5 are made visible.
                    Do Until i >= 6 Or boxSelectedCheckConn.Checked = False
                        boxSelectedConnection.Visible = True
                        i = i + 1
                        boxSelectedConnection = DirectCast(Panel2.Controls("box_conn_" & i), ComboBox)
                        boxSelectedCheckConn = DirectCast(Panel2.Controls("ck_C" & i), CheckBox)
                    Loop

                    ck_automaticConn.Visible = True
                    '

                End If

                opt_Calc_1.Checked = True

                'Dopo una certa data, si può scegliere il tipo di separatore d'olio
                cmd_OilSep.Visible = False
                lbl_OilSep.Visible = False
                ' The oil separator button appears as soon as any separator's FindMdef finds the
                ' family key (a result of 0 or more); otherwise it stays hidden.
                For i = 0 To SeparatoriOlio.Count - 1
                    If SeparatoriOlio(i).FindMdef(CStr(Famiglie(box_Family.SelectedIndex, "index").key)) >= 0 Then
                        cmd_OilSep.Visible = True
                        lbl_OilSep.Visible = True
                        Exit For
                    Else
                        cmd_OilSep.Visible = False
                        lbl_OilSep.Visible = False
                    End If
                Next i

                'last added
                box_Mode.SelectedIndex = 0

                box_Mode.Enabled = True

                box_ReferenceT.SelectedIndex = 0
                ' The dew/bubble reference choice can only be edited for refrigerants where
                ' CheckGlide reports a glide.
                box_ReferenceT.Enabled = LibreriaRefrigerante.CheckGlide(box_Refrigerant.SelectedItem) = True


                box_SC.Enabled = True
                ud_SC.Enabled = True

                box_Comp_1.Enabled = True

                ck_C2.Visible = True
                lbl_Comp_2.Visible = True

                ud_Tc.Enabled = True

                ud_FS_1.Visible = True


                'aggiunto forzando l'attivazione del campo VS
                ud_VS_1.Visible = True
                ck_Inv_1.Visible = False
                '

                'Aggiunta la gestione della modifica delle etichette
                lbl_FS.Visible = True
                lbl_VS.Visible = True
                lbl_F.Visible = True
                ud_F_1.Visible = True
                lbl_Step.Visible = True
                box_Step_1.Visible = True

                Dim ptReset As Point
                ' Gestione duplice presenza ud_evOH
                If Me.Panel6.Location = Me.Panel5.Location Then
                    Me.Panel6.Location = Me.Panel9.Location
                End If
                Me.Panel9.Visible = False
                Me.Panel9.Controls.Add(Me.lbl_FamilyUnits)
                Me.lbl_Mode.Visible = True
                Me.Panel9.Controls.Add(Me.box_FamilyUnits)
                Me.box_Mode.Visible = True
                '

                'fan speed
                box_fanSpeed.Visible = False
                lbl_fanSpeed.Visible = False
                cmd_PrintAllEcoDesignDec.Visible = False

                ' The loop covers the compressor slots 1 to contaCompName. ModelDef is read from
                ' the whole Compressori list, so every slot takes the same branch, and only
                ' box_Eco_i differs from slot to slot.
                For i = 1 To contaCompName

                    ' For ModelDef 155, 156 and 157 the step box is always locked, and the
                    ' economiser boxes are not read, so blockLoop stays False.
                    If Compressori.ModelDef = 157 Or Compressori.ModelDef = 156 Or Compressori.ModelDef = 155 Then

                        boxSelectedConnection = DirectCast(Panel2.Controls("box_Step_" & i), ComboBox)
                        boxSelectedConnection.Enabled = False

                    Else

                        boxSelectedConnection = DirectCast(Panel2.Controls("box_Eco_" & i), ComboBox)
                        ' Any slot with index 1 in its economiser box sets blockLoop, which shows
                        ' the economiser subcooling inputs after the loop. With ModelDef 158–200,
                        ' 300 or 301 that slot's step box is also locked.
                        If boxSelectedConnection.SelectedIndex = 1 Then 'eco abled
                            blockLoop = True
                            boxSelectedConnection = DirectCast(Panel2.Controls("box_Step_" & i), ComboBox)
                            If (Compressori.ModelDef >= 158 And Compressori.ModelDef <= 200) Or Compressori.ModelDef = 300 Or Compressori.ModelDef = 301 Then
                                boxSelectedConnection.Enabled = False
                            Else
                                boxSelectedConnection.Enabled = True
                            End If
                        Else
                            boxSelectedConnection = DirectCast(Panel2.Controls("box_Step_" & i), ComboBox)
                            boxSelectedConnection.Enabled = True
                        End If

                    End If

                Next i

                'EcoStort = 1 serve per l'inizializzazione e la visualizzazione degli ingressi delle temperature di surriscaldamento e sottoraffreddamento all'aspirazione del secondo stadio qualora presente un compressore con EcoStort
                'EcoStort = 0 vengono nascosti i suddetti ingressi
                If blockLoop = True Then
                    lbl_SC_Eco.Visible = True
                    lbl_SC_Eco_UM.Visible = True
                    ud_SC_Eco.Visible = True
                    cmd_SC_Eco.Visible = True

                    'Gestione info EcoStort
                    If gbIsAirCondUnit OrElse Compressori.ModelDef = "120" Then
                        ud_SC_Eco.Enabled = False
                        cmd_SC_Eco.Visible = False
                    Else
                        ud_SC_Eco.Enabled = True
                        cmd_SC_Eco.Visible = True
                    End If

                    pBox_info.Visible = True
                    ' Called on every family change; CaricaIconaInfo disposes the icon it
                    ' replaces, so repeated calls do not pile up bitmaps.
                    CaricaIconaInfo()
                    pBox_info.BackgroundImageLayout = ImageLayout.Zoom

                    'inizializzazione valore sottoraffreddamento in aspirazione per compressore ad iniezione a vite 120 VSDi AX
                    If Compressori.ModelDef = "120" Then
                        ' For model 120 the subcooling is fixed at 0 in gbUM(6) units and both its
                        ' controls are locked.
                        ud_SC.Enabled = False
                        ud_SC.Value = gbUM(6).CustomUM(0)
                        box_SC.Enabled = False
                    End If

                    If gbIsAirCondUnit Then

                        ' The economiser controls are moved into Panel2 at fixed coordinates
                        ' beside box_Eco_1, and the input is sized like box_Eco_1.
                        lbl_SC_Eco.Parent = Panel2
                        lbl_SC_Eco_UM.Parent = Panel2
                        ud_SC_Eco.Parent = Panel2
                        cmd_SC_Eco.Parent = Panel2
                        pBox_info.Parent = Panel2

                        ud_SC_Eco.Size = box_Eco_1.Size

                        lbl_SC_Eco.Location = New Point(352, 30)

                        lbl_SC_Eco_UM.Location = New Point(555 + box_Eco_1.Size.Width, 30)

                        ud_SC_Eco.Location = New Point(555, 27)
                        cmd_SC_Eco.Location = New Point(505, 27)

                        pBox_info.Location = New Point(478, 27)
                    Else

                        ' Otherwise the same controls go into Panel5 under the subcooling row, and
                        ' the input is sized like ud_SC.
                        lbl_SC_Eco.Parent = Panel5
                        lbl_SC_Eco_UM.Parent = Panel5
                        ud_SC_Eco.Parent = Panel5
                        cmd_SC_Eco.Parent = Panel5
                        pBox_info.Parent = Panel5

                        ud_SC_Eco.Size = ud_SC.Size

                        lbl_SC_Eco.Location = New Point(6, 65)
                        lbl_SC_Eco_UM.Location = New Point(368, 65)

                        ud_SC_Eco.Location = New Point(256, 61)
                        cmd_SC_Eco.Location = New Point(211, 61)

                        pBox_info.Location = New Point(388, 61)

                    End If

                Else
                    lbl_SC_Eco.Visible = False
                    lbl_SC_Eco_UM.Visible = False
                    ud_SC_Eco.Visible = False
                    cmd_SC_Eco.Visible = False

                    'Info EcoStort
                    pBox_info.Visible = False

                    ' Without an economiser slot, subcooling can be edited again, undoing any
                    ' model 120 lock from an earlier family.
                    ud_SC.Enabled = True
                    box_SC.Enabled = True

                End If

                ' This runs after every branch above, so Suggest GCP being on always leaves ud_SC
                ' disabled, even where a branch enabled it.
                If (ck_SuggestGCP.Checked = True) Then
                    ud_SC.Enabled = False
                End If
                '

                UMExport(gbUM)
                InitUMInput(gbUM)

            Else
                ' This is the end of the re-entry started by restoring gbFamigliaSelezionata; the
                ' next user change runs the full set-up again.
                gbAppTrue = False
            End If

        Else 'External application is selected

            Dim splitString() As String
            Dim letturaFilepored As Process
            letturaFilepored = New Process


            ' The prefix before the first colon picks the case, and the text after it is the
            ' argument. For example, "pdf:manual.pdf" gives "pdf" and "manual.pdf". Text after a
            ' second colon is not used. Every case except AirCondensingUnit needs a colon.
            splitString = Famiglie(indexIndex, "index").ExternalApp.Split(":"c)

            ' A prefix that matches no case does nothing here, so the external entry stays
            ' selected and only the closing CalcolaPerformance runs.
            Select Case splitString(0)
                Case "msgbox"

                    ' After the message, the previous family is selected again with gbAppTrue set.
                    ' That re-enters this handler, which then only clears the flag.
                    Call MsgBox(splitString(1), MsgBoxStyle.Information)
                    gbAppTrue = True
                    box_Family.SelectedIndex = gbFamigliaSelezionata

                Case "pdf" 'It is a pdf file

                    ' The file is looked for in the doc folder of the startup path, and the shell
                    ' opens it with its associated program.
                    letturaFilepored.Start(Application.StartupPath & "\doc\" & splitString(1))
                    gbAppTrue = True
                    box_Family.SelectedIndex = gbFamigliaSelezionata


                Case "exe" 'It is an executable file

                    ' The argument is passed to Process.Start as it is, so it names the program to
                    ' run.
                    letturaFilepored.Start(splitString(1))
                    gbAppTrue = True
                    box_Family.SelectedIndex = gbFamigliaSelezionata

                Case "AirCondensingUnit" 'There is the request to  open Condensing Unit window

                    ' The AirCondensingUnit case is the only external case that keeps this entry
                    ' as the selected family and switches the form into unit mode.
                    gbIsAirCondUnit = True
                    If gbAppTrue = False Then

                        gbFamigliaSelezionata = indexIndex
                        ' gbConsensoPopola stays False while the controls below are forced and is
                        ' set back to True before CreateAirUnitFamily runs.
                        gbConsensoPopola = False

                        box_Mode.SelectedIndex = 0 'condensing mode
                        box_Mode.Enabled = False 'not editable

                        box_ReferenceT.SelectedIndex = 0 'Dewpoint
                        'Correzione errore
                        box_ReferenceT.Enabled = box_Refrigerant.Items.Count > 0 AndAlso LibreriaRefrigerante.CheckGlide(box_Refrigerant.SelectedItem) = True

                        'Inserimento Default Subcooling Delta correct input value
                        box_SC.SelectedIndex = 0 'Subcooling
                        box_SC.Enabled = False 'not editable
                        ud_SC.Enabled = False 'not editable
                        lbl_SC_UM.Text = gbUM(6).Unità
                        ' In unit mode, subcooling is locked in delta mode at 3 K, converted for
                        ' display through gbUM(6).
                        ud_SC.Value = gbUM(6).CustomUM(3)  'select the fixed default subcooling value 3K
                        '

                        box_Comp_1.Enabled = False 'not editable

                        'Passaggio a 2 compressori
                        If ck_C2.Checked Then gbIsAirCondUnit = False
                        ' If a second compressor was checked, gbIsAirCondUnit is False while ck_C2
                        ' is cleared, so any handler raised by that change sees the non-unit
                        ' state. The flag is then set True again.
                        ck_C2.Checked = False
                        ck_C2.Visible = False
                        lbl_Comp_2.Visible = False
                        gbIsAirCondUnit = True

                        gbConsensoPopola = True
                        gbStart = True
                        ud_Tc.Enabled = False
                        ' With the full-speed share at 1 and the variable-speed share at 0, the
                        ' single compressor is fully fixed-speed; both inputs are then hidden.
                        ud_FS_1.Value = 1
                        ud_VS_1.Value = 0

                        'Eliminazione delle etichette FS e VS di 2° compressore e modifica quella di 1° compressore
                        ud_FS_1.Visible = False
                        ud_VS_1.Visible = False
                        ck_Inv_1.Visible = True
                        lbl_FS.Visible = False
                        lbl_VS.Visible = False
                        ' The frequency label and input follow the inverter box instead of being
                        ' always shown.
                        lbl_F.Visible = ck_Inv_1.Checked
                        ud_F_1.Visible = ck_Inv_1.Checked

                        Dim ptReset As Point
                        ' Gestione duplice presenza ud_evOH
                        Me.Panel9.Visible = True
                        ' The swap is done only if Panel6 is not already at Panel5's place, so
                        ' entering this mode twice does not move the panels again. The
                        ' normal-family branch reverses the swap.
                        If Me.Panel6.Location <> Me.Panel5.Location Then
                            Me.Panel9.Location = Me.Panel6.Location
                            Me.Panel6.Location = Me.Panel5.Location
                        End If
                        box_speedDisp.Visible = False
                        ' The family unit label and box move into Panel1, and the unit selector is
                        ' placed at fixed positions 6,10 and 192,7.
                        Panel1.Controls.Add(Me.lbl_FamilyUnits)
                        Me.lbl_Mode.Visible = False
                        Panel1.Controls.Add(Me.box_FamilyUnits)
                        Me.box_Mode.Visible = False
                        ptReset.X = 6
                        ptReset.Y = 10
                        Me.lbl_Unit.Location = ptReset
                        ptReset.X = 192
                        ptReset.Y = 7
                        Me.box_Unit.Location = ptReset
                        '

                        Call CreateAirUnitFamily() 'create only if it is the first time that this kind of window is opened

                        ' Set before the unit's inputs are read so that the calculation below may
                        ' run.
                        gbOKCalcUnit = True 'ready to perform calculus 

                        ' Reads the performance inputs of the unit chosen in box_Unit.
                        Call AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)

                        ' The ambient value in ud_Ta is turned back into the stored unit with
                        ' ReverseCustomUM, passed to CalcTc for the chosen unit, and the result is
                        ' converted again for ud_Tc.
                        ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                        ' Started on this family, the unit's compressor was picked while gbConsenso was still False: the envelope is drawn here.
                        CalcolaEstremiGrafico() : GestisciAppEnvelope(pBox_AppEnvelope) : GestisciPuntoSelezione(0) : pBox_AppEnvelope.Refresh()

                    Else
                        ' This is the unit-mode counterpart of the re-entry reset in the normal
                        ' branch.
                        gbAppTrue = False
                    End If

            End Select

        End If

        ' gbStart is cleared only after all controls are set, then performance is recalculated
        ' once with the final values.
        gbStart = False
        Call CalcolaPerformance()

    End Sub

    ''' <summary>
    ''' Rebuilds the compressor boxes for the chosen refrigerant, keeping each slot's previous pick
    ''' where possible, then refreshes the oil cooler and the reference labels from the first
    ''' compressor of the active list.
    ''' </summary>
    Private Sub box_Refrigerant_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_Refrigerant.SelectedIndexChanged

        ' There are six entries, indexed 0 to 5, one per compressor box. listaComp holds the names
        ' shown before the rebuild, and oldIndexComp holds where each name is found again, with -1
        ' meaning not found.
        Dim listaComp(5) As String
        Dim oldIndexComp(5) As Integer
        Dim box As ComboBox
        Dim i As Integer, j As Integer
        Dim c As Compressor

        'Set initial conditions
        For i = 1 To 6 ' imposto il vincolo a contaCompName (num comp di una famiglia) invece che 2 in modo che non scriva / sul db
            ' Slots beyond contaCompName get a single space, so they match no compressor name in
            ' the search below.
            If i <= contaCompName Then
                box = DirectCast(Panel2.Controls("box_Comp_" & i), ComboBox)
                listaComp(i - 1) = box.SelectedItem
            Else
                listaComp(i - 1) = " "
            End If
            oldIndexComp(i - 1) = -1

        Next i


        ' In unit mode only these two lines set the reference choice; the rest is done by
        ' box_Refrigerant_Unit_SelectedIndexChanged.
        box_ReferenceT.Enabled = LibreriaRefrigerante.CheckGlide(box_Refrigerant.SelectedItem) = True
        box_ReferenceT.SelectedIndex = 0 'Dew Ref Temp

        If Not gbIsAirCondUnit Then

            box_ReferenceT.Enabled = LibreriaRefrigerante.CheckGlide(box_Refrigerant.SelectedItem) = True
            box_ReferenceT.SelectedIndex = 0 'Dew Ref Temp

            ' CreateList fills Compressori for the selected family and refrigerant from the DB
            ' folder under the startup path, so the list must be rebuilt before the boxes are
            ' refilled.
            Compressori.percorso = Application.StartupPath & "\DB\"
            Call Compressori.CreateList(Famiglie(box_Family.SelectedIndex, "index"), box_Refrigerant.SelectedItem)

            ' All six boxes are cleared and then receive the same items in the same order, so a
            ' position found in box_Comp_1 holds for every box.
            box_Comp_1.Items.Clear()
            box_Comp_2.Items.Clear()
            box_Comp_3.Items.Clear()
            box_Comp_4.Items.Clear()
            box_Comp_5.Items.Clear()
            box_Comp_6.Items.Clear()

            ' oldIndexComp(j) ends as the position in the boxes of the name slot j+1 showed before
            ' the rebuild. It stays -1 when that name is gone.
            For i = 0 To Compressori.Count - 1
                For j = 0 To 5
                    ' A name matches directly, or through the part after "$-" for prefixed
                    ' entries. If several entries match, the last one wins.
                    If listaComp(j) = Compressori(i, "index").CName OrElse (Compressori(i, "index").CName.StartsWith("$-") AndAlso listaComp(j) = Split(Compressori(i, "index").CName, "$-")(1)) Then oldIndexComp(j) = i
                Next j

                ' Names starting with "$" are left out unless Show_compTeko is set. When they are
                ' shown, they appear without their "$-" prefix, which is also how the search above
                ' matches them.
                If Compressori(i, "index").CName.ToString()(0) <> "$" Then ' Non visualizzo compressori TEKO
                    ' At 60 Hz with R1234ze, R1234yf, R455A or R454C, any name containing "AX" is
                    ' left out, and that covers "AXY" as well.
                    If gbUM(16).Unità = "60 Hz" AndAlso ((box_Refrigerant.SelectedItem = "R1234ze" OrElse box_Refrigerant.SelectedItem = "R1234yf" OrElse box_Refrigerant.SelectedItem = "R455A") OrElse box_Refrigerant.SelectedItem = "R454C") Then
                        If Compressori(i, "index").CName.Contains("AXY") = False AndAlso Compressori(i, "index").CName.Contains("AX") = False Then
                            ' AX cannot be mounted at 60Hz
                            box_Comp_1.Items.Add(Compressori(i, "index").CName)
                            box_Comp_2.Items.Add(Compressori(i, "index").CName)
                            box_Comp_3.Items.Add(Compressori(i, "index").CName)
                            box_Comp_4.Items.Add(Compressori(i, "index").CName)
                            box_Comp_5.Items.Add(Compressori(i, "index").CName)
                            box_Comp_6.Items.Add(Compressori(i, "index").CName)
                        End If
                    Else
                        ' Note tecniche CX per le nuove famiglie
                        If (box_Refrigerant.SelectedItem = "R1234ze" OrElse box_Refrigerant.SelectedItem = "R1234yf" OrElse box_Refrigerant.SelectedItem = "R455A") OrElse box_Refrigerant.SelectedItem = "R454C" Then
                            If (Compressori(i, "index").CName.Contains("AX") OrElse Compressori(i, "index").CName.Contains("MAG") OrElse Compressori(i, "index").CName.Contains("EVO") OrElse Compressori(i, "index").CName.Contains("CXHP") OrElse Compressori(i, "index").CName.Contains("CXWP") OrElse Compressori(i, "index").CName.Contains("CXH")) OrElse Compressori(i, "index").CName.Contains("FVR-L") Then
                                box_Comp_1.Items.Add(Compressori(i, "index").CName)
                                box_Comp_2.Items.Add(Compressori(i, "index").CName)
                                box_Comp_3.Items.Add(Compressori(i, "index").CName)
                                box_Comp_4.Items.Add(Compressori(i, "index").CName)
                                box_Comp_5.Items.Add(Compressori(i, "index").CName)
                                box_Comp_6.Items.Add(Compressori(i, "index").CName)

                            ElseIf Compressori.ModelDef = 100 Or Compressori.ModelDef = 120 Then 'Inserimento possibilità di utilizzare R404A con i compressori AX
                                box_Comp_1.Items.Add(Compressori(i, "index").CName)
                                box_Comp_2.Items.Add(Compressori(i, "index").CName)
                                box_Comp_3.Items.Add(Compressori(i, "index").CName)
                                box_Comp_4.Items.Add(Compressori(i, "index").CName)
                                box_Comp_5.Items.Add(Compressori(i, "index").CName)
                                box_Comp_6.Items.Add(Compressori(i, "index").CName)

                            End If
                        Else
                            box_Comp_1.Items.Add(Compressori(i, "index").CName)
                            box_Comp_2.Items.Add(Compressori(i, "index").CName)
                            box_Comp_3.Items.Add(Compressori(i, "index").CName)
                            box_Comp_4.Items.Add(Compressori(i, "index").CName)
                            box_Comp_5.Items.Add(Compressori(i, "index").CName)
                            box_Comp_6.Items.Add(Compressori(i, "index").CName)
                        End If
                    End If
                ElseIf Show_compTeko Then
                    box_Comp_1.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                    box_Comp_2.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                    box_Comp_3.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                    box_Comp_4.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                    box_Comp_5.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                    box_Comp_6.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                End If

            Next i

            ' The Compressori positions are turned into box positions, because filtered entries
            ' shift the list. For example, a name at Compressori index 7 with two hidden entries
            ' before it ends at 5, and a name that is now hidden gives -1.
            For j = 0 To 5
                If oldIndexComp(j) <> -1 Then oldIndexComp(j) = box_Comp_1.Items.IndexOf(listaComp(j))
            Next j

            ' Both flags stay False while the boxes are first filled in. They become True only
            ' before the final box_Comp_1 selection, so only that last change runs with them set.
            gbConsenso = False
            gbConsensoPopola = False

            Try
                ' The placeholder is chosen to differ from the index set later. For example, a
                ' kept index of 1 gets 0 first, and any other case gets 1, so the final selection
                ' changes the index and raises SelectedIndexChanged. With a single item, index 1
                ' throws, and the exception is ignored.
                If oldIndexComp(0) = 1 Then
                    box_Comp_1.SelectedIndex = 0
                Else
                    box_Comp_1.SelectedIndex = 1
                End If
            Catch
            End Try

            For i = 2 To 6
                box = DirectCast(Panel2.Controls("box_Comp_" & i), ComboBox)
                Try
                    ' Slots 2 to 6 get back their previous compressor or fall back to the first
                    ' entry; an empty list throws, and the exception is ignored.
                    If oldIndexComp(i - 1) <> -1 Then
                        box.SelectedIndex = oldIndexComp(i - 1)
                    Else
                        box.SelectedIndex = 0
                    End If
                Catch ex As Exception
                End Try
            Next i

            gbConsensoPopola = True
            gbConsenso = True

            Try
                ' Runs after the flags are back on, so this is the selection whose change handler
                ' works on the final state.
                If oldIndexComp(0) <> -1 Then
                    box_Comp_1.SelectedIndex = oldIndexComp(0)
                Else
                    box_Comp_1.SelectedIndex = 0
                End If
            Catch ex As Exception
                box_Comp_1.SelectedIndex = 0
            End Try

        Else

            ' calling function box_Refrigerant_Unit_SelectedIndexChanged()
            Call box_Refrigerant_Unit_SelectedIndexChanged()
            gbConsenso = True

        End If

        ' c is the first compressor of the list now in use, taken from the main list or from the
        ' unit's list.
        If Not gbIsAirCondUnit Then c = Compressori(0, "index") Else c = gbUnitàCondensantiAria.Compressori(0, "index")
        With c
            'inserimento adition oil cooler
            If .isInfoOil = False Then
                Panel3.Visible = False
                box_AdditionalOilCooler.SelectedIndex = 0
                box_AdditionalOilCooler.Enabled = False
            Else
                Panel3.Visible = True
                box_AdditionalOilCooler.Enabled = True
                box_AdditionalOilCooler.SelectedIndex = 1
            End If
            ' The same 999 rule as in the family handler picks which reference value the labels
            ' show for the new list.
            If .Tliq_Ref <> 999 Then
                lbl_SC_ref.Text = "- " & gbDizionario.Desc2(103) & " = " & gbUM(5).CustomUMs(.Tliq_Ref)
            Else
                lbl_SC_ref.Text = "- " & gbDizionario.Desc2(102) & " = " & gbUM(6).CustomUMs(.SC_Ref)
            End If
            If .Tasp_Ref <> 999 Then
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(96) & " = " & gbUM(5).CustomUMs(.Tasp_Ref)
            Else
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(95) & " = " & gbUM(6).CustomUMs(.OH_Ref)
            End If


            'set overheat at the correct value for R407F and R407A refrigerants
            If box_Refrigerant.SelectedItem = "R407F" OrElse box_Refrigerant.SelectedItem = "R407A" Then
                box_OH.SelectedIndex = 0
                ud_OH.Value = gbUM(6).CustomUM(10)
            End If

            If Not gbIsAirCondUnit Then
                ' Only outside unit mode: R404A or R507 with ModelDef 160 or 161 shows dictionary
                ' message 2142. It is information only, and the selection is kept.
                If (box_Refrigerant.SelectedItem = "R404A" OrElse box_Refrigerant.SelectedItem = "R507") AndAlso (Compressori.ModelDef = 160 OrElse Compressori.ModelDef = 161) Then
                    Call MsgBox(gbDizionario.Desc2(2142), MsgBoxStyle.Information)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Shows info.png in pBox_info from a copy, so the file is not kept locked, and disposes the
    ''' icon it replaces. info.png must exist under figures\logo in the startup folder, or the
    ''' Bitmap constructor throws.
    ''' </summary>
    Private Sub CaricaIconaInfo()
        ' The old image is kept aside and disposed only after the new one is assigned, so the
        ' PictureBox never holds a disposed image.
        Dim oldInfoImage As Image = pBox_info.BackgroundImage
        ' The copy made with New Bitmap(infoSource) does not depend on the source, which the Using
        ' block disposes once the copy exists.
        Using infoSource As New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_info.BackgroundImage = New Bitmap(infoSource)
        End Using
        If oldInfoImage IsNot Nothing Then oldInfoImage.Dispose()
    End Sub

End Class
