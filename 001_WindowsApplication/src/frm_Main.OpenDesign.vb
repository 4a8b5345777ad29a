' Loads a saved design file into the main form's controls and then starts a calculation from them.
' mOpen_Click lets the user pick a file and hands its path to ApriProgetto. ApriProgetto reads the
' file one line per value in a fixed order, passes each line through ModDecSeparator, and converts
' unit-dependent values through gbUM(n).CustomUM before assigning them. It clears the shared flag
' controllaScambiatori and resets minDPint/maxDPint while reading, restores them on both exits,
' and finally clicks either cmd_Seasonal or cmd_Calc depending on a flag stored in the file.
Imports System.IO

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub mOpen_Click(sender As Object, e As EventArgs) Handles mOpen.Click
        ' FilterIndex 1 preselects the first filter pair, and RestoreDirectory puts the process's
        ' current directory back after the dialog closes; loading happens only when the user
        ' confirms with OK, so Cancel leaves the form untouched.
        Dim openFileDialog1 As New OpenFileDialog With {
            .Filter = "pribevio files (*.ftcs)|*.ftcs|All files (*.*)|*.*",
            .FilterIndex = 1,
            .RestoreDirectory = True
        }
        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then ApriProgetto(openFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' The file part of mOpen_Click: reads the design saved in Percorso (see SalvaProgetto).
    ''' </summary>
    Friend Sub ApriProgetto(Percorso As String)
        ' Declared outside the Try so the Catch block can still close the stream if reading fails
        ' partway.
        Dim myStream As Stream = Nothing
        ' minDPint and maxDPint are snapshotted here because the load overwrites them first with
        ' 0/200 and later with file values; the Catch block puts these originals back.
        Dim oldMinDP As Double = minDPint
        Dim oldMaxDP As Double = maxDPint
        Dim fgasIndex As Integer
        ' Built from the running assembly's major and minor version and compared with the file's
        ' first line; for version 2.9 the string ends in "v2.9", and a file whose tail number is
        ' above 8 also carries the extra block read at the end.
        Dim progrVersion As String = "Welrevio Selection Software - Carbon Dioxide v" + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString
        Dim fileVersion As String

            ' Any exception while reading lands in Catch: for example a NumericUpDown value
            ' outside its Minimum/Maximum, a SelectedIndex past the list, or a line that cannot be
            ' converted.
            Try
                myStream = File.OpenRead(Percorso)
                Dim myReader As New StreamReader(myStream)
                ' These locals hold values that are read early but applied only after the whole
                ' file is read, because how they are applied depends on calcoloGia, which appears
                ' later in the file.
                Dim ToutSC1 As Double
                Dim seasonalProfileMT As Integer
                Dim seasonalProfileLT As Integer
                Dim seasonalProfileAC As Integer
                Dim seasonalProfileHR1 As Integer
                Dim seasonalProfileHR2 As Integer
                Dim seasonalProfileMT2 As Integer
                Dim calcoloGia As Boolean

                ' Calculation mode is reset to the first option before loading; the seasonal
                ' branch near the end may switch it to opt_Calc_4.
                opt_Calc_1.Checked = True
                ' A mismatched header only produces a warning; loading continues with the same
                ' line layout.
                fileVersion = myReader.ReadLine()
                If progrVersion <> fileVersion Then
                    MsgBox("Warning: The version of this file is not compatible with the version of Welrevio Transcritical Cycle Simulation Software you are running. Some errors may occur.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                End If
                ' controllaScambiatori stays False while controls are being filled and is set back
                ' to True both after a successful read and in Catch.
                controllaScambiatori = False
                ' Until the file's own limits are read further down, minDPint and maxDPint hold 0
                ' and 200 during the assignments in between.
                minDPint = 0
                maxDPint = 200
                ' From here on, each ReadLine is one field and the sequence of reads is the file
                ' format; adding, removing or reordering a read shifts every later value onto the
                ' wrong control.
                opt_TK.Checked = ModDecSeparator(myReader.ReadLine())
                opt_SK.Checked = ModDecSeparator(myReader.ReadLine())
                ck_suggestP.Checked = ModDecSeparator(myReader.ReadLine())
                ' The opt_TK flag just read decides how the next two stored values are converted:
                ' gbUM(7) and gbUM(5) when checked, gbUM(5) and gbUM(6) otherwise.
                If opt_TK.Checked Then
                    ud_pHD.Value = gbUM(7).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ud_THD.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                Else
                    ud_pHD.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ud_THD.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                End If
                ck_FGas.Checked = ModDecSeparator(myReader.ReadLine())
                fgasIndex = ModDecSeparator(myReader.ReadLine())
                ' Only indices 0 to 2 are applied at this point.
                If fgasIndex < 3 Then box_FGas.SelectedIndex = fgasIndex
                ' Values tied to a unit go through gbUM(n).CustomUM; counts and indices such as
                ' FS, VS and capacity steps are assigned as read.
                ud_pMD.Value = gbUM(7).CustomUM(ModDecSeparator(myReader.ReadLine()))
                box_1MT_CN1.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_1MT_FS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_1MT_VS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_1MT_F1.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ck_1MT_C2.Checked = ModDecSeparator(myReader.ReadLine())
                box_1MT_CN2.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_1MT_FS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_1MT_VS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_1MT_F2.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ' The first evaluation temperature is applied only when the gas index is below 3.
                If fgasIndex < 3 Then
                    ud_1MT_t0.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                Else
                    ' With fgasIndex of 3 or more, this line is still consumed so that every later
                    ' value stays aligned.
                    myReader.ReadLine()
                End If
                ud_1MT_POH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_1MT_EvOH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ' The second and third MT blocks share one 13-line layout: enable flag, CN1, FS1,
                ' VS1, F1, second-compressor flag, CN2, FS2, VS2, F2, t0, POH, EvOH; the first
                ' block has the same layout without the leading enable flag.
                ck_2MT.Checked = ModDecSeparator(myReader.ReadLine())
                box_2MT_CN1.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_2MT_FS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_2MT_VS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_2MT_F1.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ck_2MT_C2.Checked = ModDecSeparator(myReader.ReadLine())
                box_2MT_CN2.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_2MT_FS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_2MT_VS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_2MT_F2.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_2MT_t0.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_2MT_POH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_2MT_EvOH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ck_3MT.Checked = ModDecSeparator(myReader.ReadLine())
                box_3MT_CN1.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_3MT_FS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_3MT_VS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_3MT_F1.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ck_3MT_C2.Checked = ModDecSeparator(myReader.ReadLine())
                box_3MT_CN2.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_3MT_FS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_3MT_VS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_3MT_F2.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_3MT_t0.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_3MT_POH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_3MT_EvOH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ck_B.Checked = ModDecSeparator(myReader.ReadLine())
                ' This is the second half of the fgasIndex split. Together with the earlier check,
                ' exactly one of the two assignments runs.
                If fgasIndex > 2 Then box_FGas.SelectedIndex = fgasIndex
                box_B_CN1.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_B_FS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_B_VS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_B_F1.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ck_B_C2.Checked = ModDecSeparator(myReader.ReadLine())
                box_B_CN2.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_B_FS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_B_VS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_B_F2.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_B_t0.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_B_POH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_B_EvOH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ' ToutSC1 is kept aside and later goes to ud_B_IHEOH in whichever final branch
                ' runs.
                ToutSC1 = ModDecSeparator(myReader.ReadLine())
                ck_B_DOT.Checked = ModDecSeparator(myReader.ReadLine())
                ud_B_DOT.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))


                ' The E block has no enable flag and stores POH right after F1, unlike the MT and
                ' B blocks.
                box_E_CN1.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_E_FS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_E_VS1.Value = ModDecSeparator(myReader.ReadLine())
                ud_E_F1.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_E_POH.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ck_E_C2.Checked = ModDecSeparator(myReader.ReadLine())
                box_E_CN2.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ud_E_FS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_E_VS2.Value = ModDecSeparator(myReader.ReadLine())
                ud_E_F2.Value = gbUM(9).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ck_AC.Checked = ModDecSeparator(myReader.ReadLine())
                ud_E_QAC.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ck_FGBIHE.Checked = ModDecSeparator(myReader.ReadLine())
                ' OldFgbOH and OldEoh, like ToutSC1, are held back and assigned only in the final
                ' branch.
                Dim OldFgbOH As Double = ModDecSeparator(myReader.ReadLine())
                ck_extLiqSC.Checked = ModDecSeparator(myReader.ReadLine())
                ud_extLiqSC.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                box_PS.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                box_FGBIHE.SelectedIndex = ModDecSeparator(myReader.ReadLine())
                ck_E_IHEOH.Checked = ModDecSeparator(myReader.ReadLine())
                Dim OldEoh As Double = ModDecSeparator(myReader.ReadLine())
                ' calcoloGia selects the final step: True runs the seasonal calculation, False the
                ' standard one.
                calcoloGia = ModDecSeparator(myReader.ReadLine())

                ud_TambStep.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_RefMT.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_refLT.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_RefAC.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ud_NomLoadAmbTempMT.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadAmbTempMT.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                Ud_minLoadFractionMT.Value = ModDecSeparator(myReader.ReadLine())


                box_MTExcessControl.SelectedIndex = ModDecSeparator(myReader.ReadLine())

                ck_1HR.Checked = ModDecSeparator(myReader.ReadLine())
                ck_2HR.Checked = ModDecSeparator(myReader.ReadLine())
                ' Minimum and Maximum are set before Value because a NumericUpDown throws when
                ' Value falls outside its range, which would abort the load.
                ud_ToutHR1.Maximum = gbUM(5).CustomUM(140)
                ud_ToutHR1.Minimum = gbUM(5).CustomUM(-100)
                ud_ToutHR1.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_ToutHR2.Maximum = gbUM(5).CustomUM(140)
                ud_ToutHR2.Minimum = gbUM(5).CustomUM(-100)
                ud_ToutHR2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_Q1HR.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_Q2HR.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ' LOADING FOR THE SEASONAL CALCULATION
                seasonalProfileMT = ModDecSeparator(myReader.ReadLine())
                seasonalProfileLT = ModDecSeparator(myReader.ReadLine())
                ud_NomLoadAmbTempLT.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadAmbTempLT.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                Ud_minLoadFractionLT.Value = ModDecSeparator(myReader.ReadLine())

                seasonalProfileAC = ModDecSeparator(myReader.ReadLine())

                ck_ACSeas.Checked = ModDecSeparator(myReader.ReadLine())

                ud_tEvaAC.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_NomLoadAmbTempAC.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadAmbTempAC.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadFractionAC.Value = ModDecSeparator(myReader.ReadLine())
                ud_minAmbTempONAC.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ' The inlet range tops out at 139, one below the outlet's 140.
                ud_TinHR1.Maximum = gbUM(5).CustomUM(139)
                ud_TinHR1.Minimum = gbUM(5).CustomUM(-100)
                ud_TinHR1.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                seasonalProfileHR1 = ModDecSeparator(myReader.ReadLine())
                ud_NomLoadAmbTempHR1.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadAmbTempHR1.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ud_minLoadFractionHR1.Value = ModDecSeparator(myReader.ReadLine())

                ud_maxAmbTempONHR1.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))

                ud_TinHR2.Maximum = gbUM(5).CustomUM(139)
                ud_TinHR2.Minimum = gbUM(5).CustomUM(-100)
                ud_TinHR2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                seasonalProfileHR2 = ModDecSeparator(myReader.ReadLine())
                ud_NomLoadAmbTempHR2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadAmbTempHR2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_minLoadFractionHR2.Value = ModDecSeparator(myReader.ReadLine())
                ud_maxAmbTempONHR2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))


                ud_T1.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_T2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_T3.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_apCond.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_scCond.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_apGC.Value = gbUM(6).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ' The reference city is read as text and applied only in the seasonal branch.
                Dim RefCity As String = ModDecSeparator(myReader.ReadLine())
                ud_1MT_Capa1.Value = ModDecSeparator(myReader.ReadLine())
                ud_1MT_Capa2.Value = ModDecSeparator(myReader.ReadLine())

                ud_E_Capa1.Value = ModDecSeparator(myReader.ReadLine())
                ud_E_Capa2.Value = ModDecSeparator(myReader.ReadLine())
                ck_E_CapaFlex.Checked = ModDecSeparator(myReader.ReadLine())
                ck_Ejector.Checked = ModDecSeparator(myReader.ReadLine())
                ud_entrRatio.Value = ModDecSeparator(myReader.ReadLine())

                ' These and the following reads set form-level variables directly, not controls.
                gbOptionSelect(0) = ModDecSeparator(myReader.ReadLine())
                gbOptionSelect(1) = ModDecSeparator(myReader.ReadLine())

                minDPint = ModDecSeparator(myReader.ReadLine())
                maxDPint = ModDecSeparator(myReader.ReadLine())
                isOptFGTp = ModDecSeparator(myReader.ReadLine())
                MTpipSHseas = ModDecSeparator(myReader.ReadLine())
                LTpipSHseas = ModDecSeparator(myReader.ReadLine())
                apHR = ModDecSeparator(myReader.ReadLine())
                ' Lowering Maximum below the current Value makes the NumericUpDown clamp Value
                ' down; if CustomUM(140) is 140 and apHR is 5, the maximum becomes 135 and a
                ' loaded 138 becomes 135.
                ud_ToutHR1.Maximum = gbUM(5).CustomUM(140) - apHR
                pHRmax = ModDecSeparator(myReader.ReadLine())
                ck_IHEOHB.Checked = ModDecSeparator(myReader.ReadLine())
                ck_IHEOHM.Checked = ModDecSeparator(myReader.ReadLine())
                Dim OldM_IHEOH As Double = ModDecSeparator(myReader.ReadLine())
                pHRmin = ModDecSeparator(myReader.ReadLine())

                ud_pMax.Value = gbUM(7).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ud_E_tambEcoON.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                ' Takes the text after the last dot of the header; "…v2.9" gives 9, and a tail
                ' that is not numeric makes CInt throw, which ends in Catch. Files numbered 8 or
                ' lower stop at the line above.
                Dim versionNumber As Integer = CInt(fileVersion.Split(".").Last)
                If versionNumber > 8 Then
                    ud_RefMT2.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    seasonalProfileMT2 = ModDecSeparator(myReader.ReadLine())
                    ud_NomLoadAmbTempMT2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ud_minLoadAmbTempMT2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    Ud_minLoadFractionMT2.Value = ModDecSeparator(myReader.ReadLine())

                    ud_1MT_Q.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ud_B_Q.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ud_2MT_Q.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ud_3MT_Q.Value = gbUM(0).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    MT2pipSHseas = ModDecSeparator(myReader.ReadLine())
                    ud_minAmbTempONMT2.Value = gbUM(5).CustomUM(ModDecSeparator(myReader.ReadLine()))
                    ck_ControlStrategy.Checked = ModDecSeparator(myReader.ReadLine())
                End If

                ' The file is closed before either calculation is started, and
                ' controllaScambiatori is restored only after all values are in place.
                myReader.Close()
                myStream.Close()
                controllaScambiatori = True

                If calcoloGia = True Then
                    ' The held values are applied only if sbloccato is True after the seasonal
                    ' click; otherwise they are dropped.
                    cmd_Seasonal.PerformClick()
                    If sbloccato = True Then
                        opt_Calc_4.Checked = True
                        box_LoadProfileMT.SelectedIndex = seasonalProfileMT
                        box_LoadProfileLT.SelectedIndex = seasonalProfileLT
                        box_LoadProfileAC.SelectedIndex = seasonalProfileAC
                        box_LoadProfileHR1.SelectedIndex = seasonalProfileHR1
                        box_LoadProfileHR2.SelectedIndex = seasonalProfileHR2
                        box_LoadProfileMT2.SelectedIndex = seasonalProfileMT2
                        ud_B_IHEOH.Value = ToutSC1
                        ud_FgbOH.Value = OldFgbOH
                        ud_E_IHEOH.Value = OldEoh
                        ud_M_IHEOH.Value = OldM_IHEOH
                        ' An empty city leaves the current selection; an unknown one falls back to
                        ' the first list entry, and Items(0) throws on an empty list.
                        If RefCity <> "" Then
                            If box_refCity.Items.Contains(RefCity) Then
                                box_refCity.SelectedItem = RefCity
                            Else
                                box_refCity.SelectedItem = box_refCity.Items(0)
                            End If
                        End If
                    End If
                Else
                    ' In the standard branch the held values are assigned through gbUM(6) before
                    ' cmd_Calc runs on the loaded inputs.
                    ud_B_IHEOH.Value = gbUM(6).CustomUM(ToutSC1)
                    ud_FgbOH.Value = gbUM(6).CustomUM(OldFgbOH)
                    ud_E_IHEOH.Value = gbUM(6).CustomUM(OldEoh)
                    ud_M_IHEOH.Value = gbUM(6).CustomUM(OldM_IHEOH)
                    cmd_Calc.PerformClick()
                End If

            Catch Ex As Exception
                ' Controls assigned before the failure keep their new values; only
                ' controllaScambiatori and the two DP limits are put back, and the stream is
                ' closed if it was opened.
                MsgBox("File cannot be loaded", MsgBoxStyle.Critical)
                controllaScambiatori = True
                minDPint = oldMinDP
                maxDPint = oldMaxDP
                If myStream IsNot Nothing Then
                    myStream.Close()
                End If
            End Try
    End Sub

End Class
