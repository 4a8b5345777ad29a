' Fills a Performance record (SingleComp, passed ByRef) from form controls before a compressor
' calculation. AcquisizioneDatiSelezione copies the operating conditions and the compressor,
' motor, step and economiser choices for row n of frmMainScreen.Panel2. It also sets the globals
' power_supply and gbComp. AcquisizioneDatiAlContorno and AcquisizioneDatiAlContornoPoly overwrite
' the superheat, subcooling and frequency fields from this form's own controls (the plain set or
' the _poly set) and set the globals gbInv and gbStep. Because gbStep is read from
' SingleComp.StepValue, that field must already be filled, for example by
' AcquisizioneDatiSelezione, before either AlContorno routine runs.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With iscalcallpolyiter False, every field is read from the main screen for row n. With True,
    ''' the condition fields and Compressor must already be on SingleComp, the motor data comes from
    ''' AcquisizioneDatiMotore, and the connection may be chosen automatically from the compressor
    ''' name.
    ''' </summary>
    Private Sub AcquisizioneDatiSelezione(ByVal n As Integer, ByRef SingleComp As Performance, Optional iscalcallpolyiter As Boolean = False)

        Dim cmbBox As ComboBox
        Dim nud As NumericUpDown

        With frmMainScreen
            ' In iteration mode this whole block is skipped, so the caller's condition values on
            ' SingleComp are kept.
            If iscalcallpolyiter = False Then
                SingleComp.Mode = .box_Mode.SelectedIndex
                SingleComp.Refrigerant = .box_Refrigerant.SelectedItem
                SingleComp.ReferanceT = .box_ReferenceT.SelectedIndex
                SingleComp.Flag_OH = .box_OH.SelectedIndex
                ' The single ud_OH box feeds OH when index 0 is selected and Tasp otherwise; the
                ' field that is not chosen is left as it was.
                If SingleComp.Flag_OH = 0 Then
                    SingleComp.OH = .gbUM(6).ReverseCustomUM(.ud_OH.Value)
                Else
                    SingleComp.Tasp = .gbUM(5).ReverseCustomUM(.ud_OH.Value)
                End If
                ' Index 0 fills Tc plus SC or Tliq. Any other index reads ud_Tc as TgcOut and
                ' ud_SC as Pgc through gbUM(7), so the two boxes mean different things depending
                ' on the mode.
                If .box_SkTk.SelectedIndex = 0 Then
                    SingleComp.Tc = .gbUM(5).ReverseCustomUM(.ud_Tc.Value)
                    SingleComp.Flag_SC = .box_SC.SelectedIndex
                    If SingleComp.Flag_SC = 0 Then
                        SingleComp.SC = .gbUM(6).ReverseCustomUM(.ud_SC.Value)
                    Else
                        SingleComp.Tliq = .gbUM(5).ReverseCustomUM(.ud_SC.Value)
                    End If
                    SingleComp.TransMode = .box_SkTk.SelectedIndex
                Else
                    SingleComp.TgcOut = .gbUM(5).ReverseCustomUM(.ud_Tc.Value)
                    SingleComp.Pgc = .gbUM(7).ReverseCustomUM(.ud_SC.Value)
                    SingleComp.TransMode = .box_SkTk.SelectedIndex
                End If
                SingleComp.Flag_EvOH = .box_EvOH.SelectedIndex
                If SingleComp.Flag_EvOH = 0 Then
                    SingleComp.EvOH = .gbUM(6).ReverseCustomUM(.ud_EvOH.Value)
                Else
                    ' The percentage is stored as typed, without going through ReverseCustomUM.
                    SingleComp.EvOH_Perc = .ud_EvOH.Value
                End If
            End If

            ' Motor and connection data are only handled for families flagged WithMotor; otherwise
            ' the motor fields stay untouched.
            If frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").WithMotor Then

                ' The row's connection combo is found by name, e.g. n = 2 gives "box_Conn_2". The
                ' same cmbBox is reused by the automatic choice below.
                cmbBox = CType(.Panel2.Controls("box_Conn_" & n), ComboBox)
                If iscalcallpolyiter = False Then
                    power_supply = .box_pSupDisp.SelectedItem & "/" & cmbBox.SelectedItem
                    ' In VB, concatenating a Nothing selection gives an empty string, so no supply
                    ' selected with connection "PWS" yields "/PWS", which becomes "400/3/50/PWS".
                    If power_supply(0) = "/" Then
                        power_supply = "400/3/50" & power_supply
                    End If
                    If .box_powerSup.Items.Count > 0 Then
                        SingleComp.MotorDescription = power_supply
                        ' The default supply is selected before ToString is called on it, so
                        ' MotorAlimentazione agrees with the default prefix used above.
                        If IsNothing(.box_pSupDisp.SelectedItem) Then
                            .box_pSupDisp.SelectedItem = "400/3/50"
                        End If
                        SingleComp.MotorAlimentazione = .box_pSupDisp.SelectedItem.ToString
                        SingleComp.MotorConnessione = cmbBox.SelectedItem.ToString
                    End If
                Else
                    AcquisizioneDatiMotore(n, SingleComp)
                End If

                ' The automatic connection only runs while iterating and when automaticConn is on.
                ' It also needs at least two connections in the combo, so a single offered
                ' connection is left alone.
                If iscalcallpolyiter = True AndAlso .automaticConn = True Then
                    If cmbBox.Items.Count > 1 Then
                        If Not .gbIsAirCondUnit Then
                            ' The first character of the compressor name picks the family; "(" and
                            ' "T" names are resolved further below.
                            Select Case .Compressori(SingleComp.Compressor, "index").CName.ToString.First
                                Case "A", "B", "C", "D", "Q"
                                    ' Under the "60 Hz" unit the result is DOL UL, except when
                                    ' ModelDef is 120, which falls back to DOL-STAR.
                                    If .gbUM(16).Unità = "60 Hz" AndAlso Not .Compressori.ModelDef = 120 Then
                                        SingleComp.MotorConnessione = "DOL UL"
                                    Else
                                        SingleComp.MotorConnessione = "DOL-STAR" 'posizione centrale
                                    End If
                                Case "S", "V", "W", "Z" 'compressori SEMI-HERMETIC (scroll)
                                    If .gbUM(16).Unità = "60 Hz" Then
                                        ' This is true when the supply is 575/3/60 or
                                        ' 208-230/3/60, or when ModelDef is 215 on 460/3/60.
                                        If Not (.box_pSupDisp.SelectedItem <> "575/3/60" AndAlso
                                            .box_pSupDisp.SelectedItem <> "208-230/3/60") OrElse
                                            (.Compressori.ModelDef = 215 AndAlso .box_pSupDisp.SelectedItem = "460/3/60") Then

                                            ' The 60 Hz branches set the combo's selected item,
                                            ' not SingleComp.MotorConnessione, so the description
                                            ' built afterwards uses whatever MotorConnessione
                                            ' already holds.
                                            cmbBox.SelectedItem = "PWS UL"
                                        Else
                                            cmbBox.SelectedItem = "DOL UL"
                                        End If
                                    Else 'esecuzione standard e 50 Hz
                                        SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                    End If
                                Case "2"
                                    If .gbUM(16).Unità = "60 Hz" Then
                                        If .box_pSupDisp.SelectedItem = "575/3/60" OrElse
                                            .box_pSupDisp.SelectedItem = "208-230/3/60" Then
                                            cmbBox.SelectedItem = "PWS UL"
                                        Else
                                            cmbBox.SelectedItem = "DOL UL"
                                        End If
                                    Else 'esecuzione standard e 50 Hz
                                        SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                    End If
                                Case "("
                                    ' For names starting with "(", the second character selects
                                    ' the family with the same rules as above.
                                    Select Case .Compressori(SingleComp.Compressor, "index").CName.Chars(1)
                                        Case "A", "B", "C", "D", "F", "Q"
                                            If .gbUM(16).Unità = "60 Hz" AndAlso Not .Compressori.ModelDef = 120 Then
                                                SingleComp.MotorConnessione = "DOL UL"
                                            Else
                                                SingleComp.MotorConnessione = "DOL-STAR" 'posizione centrale
                                            End If
                                        Case "S", "V", "W", "Z" 'compressori SEMI-HERMETIC (scroll)
                                            If .gbUM(16).Unità = "60 Hz" Then
                                                If .box_pSupDisp.SelectedItem = "575/3/60" OrElse
                                                    .box_pSupDisp.SelectedItem = "208-230/3/60" Then
                                                    cmbBox.SelectedItem = "PWS UL"
                                                Else
                                                    cmbBox.SelectedItem = "DOL UL"
                                                End If
                                            Else 'esecuzione standard e 50 Hz
                                                SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                            End If
                                        ' For these letters nothing is assigned, so the connection
                                        ' from AcquisizioneDatiMotore stays.
                                        Case "E", "R", "T", "U"
                                    End Select
                                Case "T"
                                    ' The second space-separated word must match a whole letter.
                                    ' "T S 10" gives "S" and PWS, while "T SX" matches no case. A
                                    ' name with no space cannot be split this way.
                                    Select Case .Compressori(SingleComp.Compressor, "index").CName.ToString.Split(" ")(1)
                                        Case "A", "B", "C", "D", "F", "Q"
                                            SingleComp.MotorConnessione = "DOL-STAR" 'posizione centrale
                                        Case "S", "V", "Z", "W" 'compressori SEMI-HERMETIC (scroll)
                                            SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                    End Select
                            End Select
                        Else
                            ' Air-conditioning units look the name up in
                            ' gbUnitàCondensantiAria.Compressori and choose with no frequency
                            ' check.
                            Select Case .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor, "index").CName.ToString.First
                                Case "A", "B", "C", "D", "Q"
                                    SingleComp.MotorConnessione = "DOL-STAR" 'posizione centrale
                                Case "S", "V", "W", "Z" 'compressori SEMI-HERMETIC (scroll)
                                    SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                Case "2"
                                    SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                Case "("
                                    Select Case .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor, "index").CName.Chars(1)
                                        Case "A", "B", "C", "D", "F", "Q"
                                            SingleComp.MotorConnessione = "DOL-STAR" 'posizione centrale
                                        Case "S", "V", "W", "Z" 'compressori SEMI-HERMETIC (scroll)
                                            SingleComp.MotorConnessione = "PWS" 'posizione terzo elemento
                                        Case "E", "R", "T", "U"
                                    End Select
                            End Select
                        End If
                        ' The description is rebuilt from the supply and the final
                        ' MotorConnessione, e.g. "400/3/50" and "PWS" give "400/3/50/PWS".
                        power_supply = .box_pSupDisp.SelectedItem & "/" & SingleComp.MotorConnessione
                        If .box_powerSup.Items.Count > 0 Then SingleComp.MotorDescription = power_supply
                    End If
                End If
            End If

            If iscalcallpolyiter = False Then
                ' Compressor is taken from the row combo only outside iteration, which is why
                ' iteration mode relies on the caller's value.
                cmbBox = CType(.Panel2.Controls("box_Comp_" & n), ComboBox)
                SingleComp.Compressor = cmbBox.SelectedIndex 'mi serve come riferimento in LOADQ
            End If

            If .gbIsAirCondUnit = False Then
                If iscalcallpolyiter = False Then
                    SingleComp.CName = cmbBox.SelectedItem
                    With frmMainScreen
                        ' Copies ErrorCode from the first Ciclo entry (1-based) whose CName
                        ' matches. If none matches, ErrorCode is kept.
                        For i = 1 To .Ciclo.CountSingleComp
                            Dim prova = .Ciclo(i).CName
                            If SingleComp.CName = .Ciclo(i).CName Then
                                SingleComp.ErrorCode = .Ciclo(i).ErrorCode
                                Exit For
                            End If
                        Next
                    End With
                End If
                ' ULconnection runs in both modes for non-air-conditioning units, after any
                ' automatic connection choice.
                ULconnection(SingleComp)
            Else
                ' For air-conditioning units the name comes from the selected unit, not from the
                ' compressor combo.
                If iscalcallpolyiter = False Then SingleComp.CName = .box_Unit.SelectedItem
            End If

            If iscalcallpolyiter = False Then
                nud = CType(.Panel2.Controls("ud_FS_" & n), NumericUpDown)
                SingleComp.FS = Convert.ToInt32(nud.Value)
                ' FS and VS are capped at 1, e.g. a typed 3 is stored as 1. Zero and negative
                ' values pass through unchanged.
                If nud.Value > 1 Then SingleComp.FS = 1 'se per caso avessi inserito porta > 1 la riporto a 1
                nud = CType(.Panel2.Controls("ud_VS_" & n), NumericUpDown)
                SingleComp.VS = Convert.ToInt32(nud.Value)
                If nud.Value > 1 Then SingleComp.VS = 1
                'se c'è inverter --> mi memorizzo i valori da mandare poi a calcolo per azzeccare il  primo punto di calcolo
                nud = CType(.Panel2.Controls("ud_F_" & n), NumericUpDown)
                SingleComp.Frequency = Convert.ToInt32(nud.Value)

                cmbBox = CType(.Panel2.Controls("box_Step_" & n), ComboBox)
                ' Only the first space-separated word of the step item is stored, so "X Y" stores
                ' "X".
                Dim s() As String = Split(cmbBox.SelectedItem, " ")
                SingleComp.StepValue = s(0)


                cmbBox = CType(.Panel2.Controls("box_Eco_" & n), ComboBox)
                SingleComp.isEco = cmbBox.SelectedIndex
            End If
            ' gbComp is updated on every call, in both modes.
            gbComp = SingleComp.Compressor
        End With
    End Sub

    ''' <summary>
    ''' Reads the conditions from this form's own boxes; only the oil cooler, maximum discharge
    ''' temperature and reference temperature come from frmMainScreen.
    ''' </summary>
    Private Sub AcquisizioneDatiAlContorno(ByRef SingleComp As Performance)

        With frmMainScreen
            SingleComp.Flag_OH = box_OH.SelectedIndex
            If SingleComp.Flag_OH = 0 Then
                SingleComp.OH = .gbUM(6).ReverseCustomUM(ud_OH.Value)
            Else
                SingleComp.Tasp = .gbUM(5).ReverseCustomUM(ud_OH.Value)
            End If
            If box_SkTk.SelectedIndex = 0 Then
                SingleComp.Flag_SC = box_SC.SelectedIndex
                If SingleComp.Flag_SC = 0 Then
                    SingleComp.SC = .gbUM(6).ReverseCustomUM(ud_SC.Value)
                Else
                    SingleComp.Tliq = .gbUM(5).ReverseCustomUM(ud_SC.Value)
                End If
                SingleComp.TransMode = box_SkTk.SelectedIndex
            Else
                ' Here the transcritical branch reads TgcOut from ud_SC and sets no Pgc.
                SingleComp.TgcOut = .gbUM(5).ReverseCustomUM(ud_SC.Value)
                SingleComp.TransMode = box_SkTk.SelectedIndex
            End If
            SingleComp.Flag_EvOH = box_EvOH.SelectedIndex
            If SingleComp.Flag_EvOH = 0 Then
                SingleComp.EvOH = .gbUM(6).ReverseCustomUM(ud_EvOH.Value)
            Else
                SingleComp.EvOH_Perc = ud_EvOH.Value
            End If
            SingleComp.Flag_OilCooler = .box_AdditionalOilCooler.SelectedIndex
            SingleComp.OilMaxTemp = .gbUM(5).ReverseCustomUM(.ud_maxTdis.Value)

            ' The checkbox makes FS and VS mutually exclusive. When checked, VS = 1, FS = 0 and
            ' the frequency is taken from ud_F; when unchecked, Frequency is left as it was.
            If ck_freq.Checked Then
                SingleComp.Frequency = ud_F.Value 'sappiam kwl è il valore con l'inverter
                SingleComp.FS = 0
                SingleComp.VS = 1
            Else
                SingleComp.FS = 1
                SingleComp.VS = 0
            End If
            ' gbInv mirrors VS, so it is True exactly when the frequency checkbox is checked.
            If SingleComp.VS = 1 Then
                gbInv = True
            Else
                gbInv = False
            End If
            ' gbStep is only refreshed in fixed-speed mode, using the StepValue already on
            ' SingleComp; in inverter mode it keeps its previous value.
            If SingleComp.FS = 1 Then gbStep = SingleComp.StepValue
            ' LimitCkOFF is only ever switched on here, never reset to False.
            If .gbSbloccaCampo Then
                SingleComp.LimitCkOFF = True
            End If
            SingleComp.ReferanceT = .box_ReferenceT.SelectedIndex
        End With
    End Sub

    ''' <summary>
    ''' Same steps as AcquisizioneDatiAlContorno but using the _poly controls, while still sharing
    ''' box_SkTk with it. ReferanceT is not set here.
    ''' </summary>
    Private Sub AcquisizioneDatiAlContornoPoly(ByRef SingleComp As Performance)

        With frmMainScreen
            SingleComp.Flag_OH = box_OH_poly.SelectedIndex
            If SingleComp.Flag_OH = 0 Then
                SingleComp.OH = .gbUM(6).ReverseCustomUM(ud_OH_poly.Value)
            Else
                SingleComp.Tasp = .gbUM(5).ReverseCustomUM(ud_OH_poly.Value)
            End If
            ' The plain box_SkTk still selects the mode, even though the values come from the
            ' _poly boxes.
            If box_SkTk.SelectedIndex = 0 Then
                SingleComp.Flag_SC = box_SC_poly.SelectedIndex
                If SingleComp.Flag_SC = 0 Then
                    SingleComp.SC = .gbUM(6).ReverseCustomUM(ud_SC_poly.Value)
                Else
                    SingleComp.Tliq = .gbUM(5).ReverseCustomUM(ud_SC_poly.Value)
                End If
                SingleComp.TransMode = box_SkTk.SelectedIndex
            Else
                SingleComp.TgcOut = .gbUM(5).ReverseCustomUM(ud_SC_poly.Value)
                SingleComp.TransMode = box_SkTk.SelectedIndex
            End If
            SingleComp.Flag_EvOH = box_EvOH_poly.SelectedIndex
            If SingleComp.Flag_EvOH = 0 Then
                SingleComp.EvOH = .gbUM(6).ReverseCustomUM(ud_EvOH_poly.Value)
            Else
                SingleComp.EvOH_Perc = ud_EvOH_poly.Value
            End If
            SingleComp.Flag_OilCooler = .box_AdditionalOilCooler.SelectedIndex
            SingleComp.OilMaxTemp = .gbUM(5).ReverseCustomUM(.ud_maxTdis.Value)

            ' Same exclusive FS/VS rule as the non-poly version, driven by ck_freq_poly and
            ' ud_F_poly.
            If ck_freq_poly.Checked Then
                SingleComp.Frequency = ud_F_poly.Value
                SingleComp.FS = 0
                SingleComp.VS = 1
            Else
                SingleComp.FS = 1
                SingleComp.VS = 0
            End If
            If SingleComp.VS = 1 Then
                gbInv = True
            Else
                gbInv = False
            End If
            ' As above, gbStep takes StepValue only when FS ends up as 1.
            If SingleComp.FS = 1 Then gbStep = SingleComp.StepValue
            If .gbSbloccaCampo Then
                SingleComp.LimitCkOFF = True
            End If
        End With
    End Sub

End Class
