' Writes the current selection to a user-chosen text file, one value per line, when the Save menu
' item is clicked. The unit inputs come first, in one of two fixed layouts chosen by
' gbIsAirCondUnit. The cold-room values follow, then one '$'-separated line per column of the
' cold-room product table. Temperatures and similar inputs are first converted through
' gbUM(...).ReverseCustomUM. The file is purely positional, so anything that reads it must expect
' the same order and count of lines.
Imports CALSAZA.clsUtility
Imports System.IO


Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ' Cold room variables

#End Region

#Region "Controls"

#End Region

#Region "Methods"

    Private Sub mSave_Click(sender As Object, e As EventArgs) Handles mSave.Click

        Dim myStream As Stream ' Declare data stream
        Dim ii As Integer = 0 ' Declare looper
        Dim saveFileDialog1 As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        ' Written as the file's first line, so each saved file carries the program name and its
        ' major.minor version.
        Dim AppName As String = "Welrevio Selection Software - v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

        ' Open file explorer
        saveFileDialog1.Filter = "pribevio files (*.pribevio)|*.pribevio|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 1 selects the "*.pribevio" entry.
        saveFileDialog1.FilterIndex = 1
        ' Month and day are not zero-padded, so month 1 day 12 and month 11 day 2 give the same
        ' default name suffix.
        saveFileDialog1.FileName = "Selection_" & Now.Year & Now.Month & Now.Day

        ' Puts the process's current directory back after the dialog closes, so browsing here does
        ' not change later relative paths.
        saveFileDialog1.RestoreDirectory = True

        ' On Cancel nothing is opened or written.
        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' OpenFile creates the chosen file or overwrites it if it already exists.
            myStream = saveFileDialog1.OpenFile()

            ' We save every variable in real units, so that if we change single unit magnitudes this won't affect the loading
            Dim a1 As Double
            ' The unit selection in box_OH decides which converter undoes the displayed value:
            ' index 0 uses gbUM(6), any other index uses gbUM(5).
            If box_OH.SelectedIndex = 0 Then
                a1 = gbUM(6).ReverseCustomUM(ud_OH.Value)
            Else
                a1 = gbUM(5).ReverseCustomUM(ud_OH.Value)
            End If

            Dim a2 As Double
            ' When box_SkTk is at index 1, gbUM(7) is used whatever box_SC shows; otherwise box_SC
            ' picks between gbUM(6) and gbUM(5), as for a1.
            If box_SkTk.SelectedIndex = 1 Then
                a2 = gbUM(7).ReverseCustomUM(ud_SC.Value)
            Else
                If box_SC.SelectedIndex = 0 Then
                    a2 = gbUM(6).ReverseCustomUM(ud_SC.Value)
                Else
                    a2 = gbUM(5).ReverseCustomUM(ud_SC.Value)
                End If
            End If

            Dim a3 As Double
            If box_EvOH.SelectedIndex = 0 Then
                a3 = gbUM(6).ReverseCustomUM(ud_EvOH.Value)
            Else
                ' For any index other than 0, the displayed value is saved as is, with no
                ' conversion.
                a3 = ud_EvOH.Value
            End If

            Dim myWriter As StreamWriter = New StreamWriter(myStream)

            Dim inputValues() As String
            ' The two layouts differ in length and content: the air-conditioning one has a single
            ' compressor slot plus unit and ambient fields, while the other has six compressor
            ' slots. A file's line positions therefore depend on this flag at save time.
            If gbIsAirCondUnit Then
                inputValues = {AppName,
                               ck_FormerTypes.Checked.ToString,
                               box_Family.SelectedIndex, gbSbloccaAD,
                               box_FamilyUnits.SelectedIndex, box_Mode.SelectedIndex, box_Refrigerant.SelectedIndex, box_ReferenceT.SelectedIndex, ' Air condconditioning unit
                               box_Unit.SelectedIndex, ck_Inv_1.Checked.ToString, ud_FS_1.Value, box_Step_1.SelectedIndex, ud_VS_1.Value, ud_F_1.Value, box_Eco_1.SelectedIndex, ck_C1.Checked.ToString,
                               box_pSupDisp.SelectedIndex, box_conn_1.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), gbUM(5).ReverseCustomUM(ud_Te.Value), box_OH.SelectedIndex, a1, box_EvOH.SelectedIndex, a3, gbUM(6).ReverseCustomUM(ud_SC_Eco.Value)}
            Else
                ' The numeric and index values are turned into strings by implicit conversion, so
                ' decimals are formatted with the current culture.
                inputValues = {AppName,
                               ck_FormerTypes.Checked.ToString,
                               box_Family.SelectedIndex, gbSbloccaAD.ToString,
                               box_Mode.SelectedIndex, box_Refrigerant.SelectedIndex, box_ReferenceT.SelectedIndex, ' Compressors
                               box_Comp_1.SelectedIndex, ud_FS_1.Value, box_Step_1.SelectedIndex, ud_VS_1.Value, ud_F_1.Value, box_Eco_1.SelectedIndex, ck_C1.Checked.ToString,
                               box_Comp_2.SelectedIndex, ud_FS_2.Value, box_Step_2.SelectedIndex, ud_VS_2.Value, ud_F_2.Value, box_Eco_2.SelectedIndex, ck_C2.Checked.ToString,
                               box_Comp_3.SelectedIndex, ud_FS_3.Value, box_Step_3.SelectedIndex, ud_VS_3.Value, ud_F_3.Value, box_Eco_3.SelectedIndex, ck_C3.Checked.ToString,
                               box_Comp_4.SelectedIndex, ud_FS_4.Value, box_Step_4.SelectedIndex, ud_VS_4.Value, ud_F_4.Value, box_Eco_4.SelectedIndex, ck_C4.Checked.ToString,
                               box_Comp_5.SelectedIndex, ud_FS_5.Value, box_Step_5.SelectedIndex, ud_VS_5.Value, ud_F_5.Value, box_Eco_5.SelectedIndex, ck_C5.Checked.ToString,
                               box_Comp_6.SelectedIndex, ud_FS_6.Value, box_Step_6.SelectedIndex, ud_VS_6.Value, ud_F_6.Value, box_Eco_6.SelectedIndex, ck_C6.Checked.ToString,
                               box_pSupDisp.SelectedIndex, box_conn_1.SelectedIndex, box_conn_2.SelectedIndex, box_conn_3.SelectedIndex, box_conn_4.SelectedIndex, box_conn_5.SelectedIndex, box_conn_6.SelectedIndex, box_SkTk.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Te.Value), box_OH.SelectedIndex, a1, box_EvOH.SelectedIndex, a3, gbUM(5).ReverseCustomUM(ud_Tc.Value), box_SC.SelectedIndex, a2,
                               ck_SuggestGCP.Checked.ToString, gbUM(6).ReverseCustomUM(ud_SC_Eco.Value), box_AdditionalOilCooler.SelectedIndex, gbUM(5).ReverseCustomUM(ud_maxTdis.Value)}
            End If

            ' Cold-room values are written after the unit values in both layouts, so their
            ' starting line shifts with the layout chosen above.
            Dim inputValuesCR() As String = {CRlength, CRwidth, CRheight,
                                            CRroomtemp, CRroomrelhum, CRoperhours, CRsurrtemp, CRbelowtemp, boxCRventilation, boxCRmaterial, ckCRfloorins, CRthick,
                                            CRprodtypeindex, CRprodnameindex, CRprodstock, CRprodreplace, CRprodtemp, CRcooltime,
                                            CRairtemp, CRairrelhum, CRnopenings, boxCRopenings, CRPcoolfans,
                                            boxCRtypedef, CRPdefrost, CRndefrost, CRdefduration,
                                            ckCRlighting, CRPlight, CRhlight,
                                            ckCRpeople, CRnpeople, CRhpeople, boxCRintensity,
                                            ckCRother, CRPother, CRhother,
                                            optCRstandard, optCRcustom, CRthickwall, CRthickceil, CRthickfloor, boxCRunit, CRcondwall, CRcondceil, CRcondfloor, tblprodCRcount, boxCRmaterial2, boxCRmaterial3, CRusageperc}

            ' Write to the stream
            For ii = 0 To inputValues.Count - 1
                myWriter.WriteLine(inputValues(ii))
            Next ii
            For ii = 0 To inputValuesCR.Count - 1
                myWriter.WriteLine(inputValuesCR(ii))
            Next ii

            Dim product As String = ""
            ' Each pass over a table column builds and writes one line. Column 0 takes names, 1
            ' stock, 2 replacement, 3 inlet temperature, and every later column takes cooling
            ' time.
            For j As Integer = 0 To frm_ColdRoomScreen.tblproducts.ColumnCount - 1
                ' With products "A" and "B", column 0 gives "A$B$". With no products, each column
                ' line is just "$".
                If tblprodCRcount > 0 Then
                    For i As Integer = 0 To tblprodCRcount - 1
                        If j = 0 Then
                            product = product & tblprodCRname(i) & "$"
                        ElseIf j = 1 Then
                            product = product & tblprodCRqstock(i) & "$"
                        ElseIf j = 2 Then
                            product = product & tblprodCRqreplace(i) & "$"
                        ElseIf j = 3 Then
                            product = product & tblprodCRtempin(i) & "$"
                        Else
                            product = product & tblprodCRcooltime(i) & "$"
                        End If
                    Next
                Else
                    product = "" & "$"
                End If

                ' Each column's entries are written as one line.
                myWriter.WriteLine(product)
                ' Cleared so that the next column's line starts empty instead of repeating the
                ' previous column's entries.
                product = ""
            Next

            ' Close
            myWriter.Close()
            myStream.Close()
        End If
    End Sub

#End Region

End Class
