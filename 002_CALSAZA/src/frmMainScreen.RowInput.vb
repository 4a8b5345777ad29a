' Reads one compressor row of the main form into the shared cycle collection. Row 1 is always
' read, while later rows are read only when their checkbox in Panel2 is ticked. Each read row
' first appends an entry with AddSingleComp and then writes its fields through Ciclo(n). Fields
' common to all rows come from the shared controls. Row-specific controls are found in Panel2 by
' name plus the row number, for example "box_Comp_" + "3".
Imports MathNet.Numerics

Partial Public Class frmMainScreen

    Inherits System.Windows.Forms.Form

#Region " Variabili definite per il modulo "
#End Region

#Region "Acquisizione input da interfaccia"
    ''' <summary>
    ''' Returns whether row n was read, so the caller can tell which rows were added to Ciclo.
    ''' </summary>
    Private Function AcquisizioneSingleInput(ByRef Ciclo As PerformanceTOT, n As Integer) As Boolean
        Dim ck As CheckBox
        Dim ud As NumericUpDown
        Dim box As ComboBox
        Dim attivo As Boolean
        ' Row 1 has no enabling checkbox, so it is always treated as active.
        If n = 1 Then
            attivo = True
        Else
            ck = Panel2.Controls("ck_C" + n.ToString)
            attivo = ck.Checked
        End If
        If attivo Then
            Ciclo.AddSingleComp()
            Ciclo(n).Mode = box_Mode.SelectedIndex                       'Acquisizione della modalità 0=Tc/Te 1=Tdis/Te
            Ciclo(n).Refrigerant = box_Refrigerant.SelectedItem       'Acquisizione del tipo di fluido        
            Ciclo(n).ReferanceT = box_ReferenceT.SelectedIndex

            ' Absolute temperatures are converted with gbUM(5), temperature differences (OH, SC,
            ' EvOH) with gbUM(6) and the gas cooler pressure with gbUM(7).
            Ciclo(n).Te = gbUM(5).ReverseCustomUM(ud_Te.Value)             'Acquisizione della Te con conversione dell'unità di misura

            ' The same ud_OH control holds either the overheat or the suction temperature, and
            ' Flag_OH selects which field and which conversion apply.
            Ciclo(n).Flag_OH = box_OH.SelectedIndex                         ' Acquisizione del tipo di Overheat 0= OH 1=Tasp
            If Ciclo(n).Flag_OH = 0 Then
                Ciclo(n).OH = gbUM(6).ReverseCustomUM(ud_OH.Value)          'Acquisizione della OH con conversione dell'unità di misura
            Else
                Ciclo(n).Tasp = gbUM(5).ReverseCustomUM(ud_OH.Value)        'Acquisizione della Tasp con convrsione dell'unità di misura
            End If

            ' Index 0 reads ud_Tc and ud_SC as condensing temperature and subcooling. Any other
            ' index reuses those two controls for the gas cooler outlet temperature and pressure.
            If box_SkTk.SelectedIndex = 0 Then  'ciclo normale
                Ciclo(n).Tc = gbUM(5).ReverseCustomUM(ud_Tc.Value)          'Acquisizione della Tc con conversione dell'unità di misura        
                Ciclo(n).Flag_SC = box_SC.SelectedIndex                     ' Acquisizione del  tipo di SubCooling 0=SC 1=Tliq
                If Ciclo(n).Flag_SC = 0 Then
                    Ciclo(n).SC = gbUM(6).ReverseCustomUM(ud_SC.Value)
                Else
                    Ciclo(n).Tliq = gbUM(5).ReverseCustomUM(ud_SC.Value)
                End If
                Ciclo(n).TransMode = box_SkTk.SelectedIndex
            Else
                Ciclo(n).TgcOut = gbUM(5).ReverseCustomUM(ud_Tc.Value)
                Ciclo(n).Pgc = gbUM(7).ReverseCustomUM(ud_SC.Value)
                Ciclo(n).TransMode = box_SkTk.SelectedIndex
            End If

            Ciclo(n).Flag_EvOH = box_EvOH.SelectedIndex                 ' Acquisizione del tipo : ' EvOH 0= EvOH 1=Tevsup
            If Ciclo(n).Flag_EvOH = 0 Then
                Ciclo(n).EvOH = gbUM(6).ReverseCustomUM(ud_EvOH.Value)
            Else
                ' In this mode the value is stored without unit conversion.
                Ciclo(n).EvOH_Perc = ud_EvOH.Value
            End If

            Ciclo(n).Flag_OilCooler = box_AdditionalOilCooler.SelectedIndex
            Ciclo(n).OilMaxTemp = gbUM(5).ReverseCustomUM(ud_maxTdis.Value)

            box = Panel2.Controls("box_conn_" + n.ToString)
            ' The motor fields are written only when both the supply and the connection have a
            ' selection; otherwise they keep their previous values.
            If box_powerSup.SelectedIndex <> -1 And box.SelectedIndex <> -1 Then
                Ciclo(n).MotorAlimentazione = box_powerSup.SelectedItem.ToString
                Ciclo(n).MotorDescription = box_powerSup.SelectedItem.ToString + "/" + box.SelectedItem.ToString
                Ciclo(n).MotorConnessione = box.SelectedItem.ToString
            End If

            ' Acquisisce la taglia compressore
            box = Panel2.Controls("box_Comp_" + n.ToString)
            Ciclo(n).Compressor = box.SelectedIndex
            Ciclo(n).CName = box.SelectedItem
            ud = Panel2.Controls("ud_FS_" + n.ToString)
            Ciclo(n).FS = ud.Value
            ud = Panel2.Controls("ud_VS_" + n.ToString)
            Ciclo(n).VS = ud.Value
            ud = Panel2.Controls("ud_F_" + n.ToString)
            Ciclo(n).Frequency = ud.Value

            box = Panel2.Controls("box_Step_" + n.ToString)
            ' An item such as "a b" splits into two tokens, which sets isRSH; this method never
            ' resets it to False.
            scelta_stepValue = Split(box.SelectedItem, " ")
            If scelta_stepValue.Count > 1 Then
                isRSH = True
            End If
            ' If the first token cannot be assigned, the step selected in row 1 is used instead.
            Try
                Ciclo(n).StepValue = scelta_stepValue(0)
            Catch ex As Exception
                Ciclo(n).StepValue = box_Step_1.SelectedItem
            End Try

            ' Acquisisce scelta VOLUME RATIO
            box = Panel2.Controls("box_Eco_" + n.ToString)
            Ciclo(n).isEco = box.SelectedIndex
            ud = Panel2.Controls("ud_Ratio_" + n.ToString)
            Ciclo(n).Ratio = ud.Value


            Ciclo(n).LimitCkOFF = gbSbloccaCampo

            'Modifico automaticamente la taglia vs a causa dell'inverter
            If gbIsAirCondUnit Then
                ' Only entry 1 is changed here, whatever n is, so every active row rewrites VS and
                ' FS of row 1 from its inverter checkbox.
                If ck_Inv_1.Checked = True Then
                    Ciclo(1).VS = 1
                    Ciclo(1).FS = 0
                Else
                    Ciclo(1).VS = 0
                    Ciclo(1).FS = 1
                End If
            End If
        End If
        Return attivo

    End Function
#End Region ' Acquisizione input

End Class
