''' <summary>
''' Builds one row per unit quantity of frmMainScreen.gbUM: a translated label, a combo of that
''' quantity's unit choices and a precision spinner. The three controls of a row are kept in three
''' parallel lists. box_StandardSettings chooses between custom settings, read back from gbUM, and
''' two fixed presets, which RefreshParameter writes into the combos and spinners. Saving writes
''' each row's unit index and precision to UM2.txt, picks the main screen's box_pSupDisp start index
''' from the last row's unit, and closes the form. Later loads keep the controls and only refresh
''' texts and values.
''' </summary>
Public Class frmUnitScreen

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' lblList, boxList and udList share indices: entry i of each list belongs to row i and to
    ''' gbUM(i).
    ''' </summary>
    Private lblList As New List(Of Label)
    Private boxList As New List(Of ComboBox)
    Private udList As New List(Of NumericUpDown)
    Private Sub frmUnitScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i, y, dy As Integer
        Dim p As New Point
        ' An empty lblList means the controls were never created; when the form is shown again,
        ' the Else branch only re-translates the labels, so rows are not duplicated.
        If lblList.Count = 0 Then
            y = 80 : dy = 27
            ' Rows cover gbUM(0) to gbUM(Count-5), so the last four entries get no row; for
            ' example, 21 entries give 17 rows, the length of each preset in RefreshParameter.
            For i = 0 To frmMainScreen.gbUM.Count - 5
                lblList.Add(New Label)
                Dim lbl As Label = lblList.Last
                ' Each row sits 27 pixels below the previous one, starting at y=80 (the third row
                ' is at 134); the combo and spinner are raised 3 and 2 pixels to line up with the
                ' label text.
                p.X = 12 : p.Y = y
                lbl.Location = p : lbl.Name = "lbl_" & i
                ' The description selects a dictionary entry, so the label follows the current
                ' language; an unknown description shows "-error-".
                Select Case frmMainScreen.gbUM(i).Description
                    Case "Current" : lbl.Text = frmMainScreen.gbDizionario.Desc2(77)
                    Case "Displacement" : lbl.Text = frmMainScreen.gbDizionario.Desc2(80)
                    Case "Frequency" : lbl.Text = frmMainScreen.gbDizionario.Desc2(138)
                    Case "Heat flux" : lbl.Text = frmMainScreen.gbDizionario.Desc2(131)
                    Case "Length" : lbl.Text = frmMainScreen.gbDizionario.Desc2(142)
                    Case "Mass" : lbl.Text = frmMainScreen.gbDizionario.Desc2(140)
                    Case "Mass flow" : lbl.Text = frmMainScreen.gbDizionario.Desc2(79)
                    Case "Power input" : lbl.Text = frmMainScreen.gbDizionario.Desc2(75)
                    Case "Pressure" : lbl.Text = frmMainScreen.gbDizionario.Desc2(137)
                    Case "Speed" : lbl.Text = frmMainScreen.gbDizionario.Desc2(2126)
                    Case "Swept volume" : lbl.Text = frmMainScreen.gbDizionario.Desc2(134)
                    Case "Temperature" : lbl.Text = frmMainScreen.gbDizionario.Desc2(135)
                    Case "Temperature Difference" : lbl.Text = frmMainScreen.gbDizionario.Desc2(136)
                    Case "Volume" : lbl.Text = frmMainScreen.gbDizionario.Desc2(141)
                    Case "Volume Flow" : lbl.Text = frmMainScreen.gbDizionario.Desc2(2139)
                    Case "COP" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(78)
                    Case "Frequenza di riferimento" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(3009)
                    Case Else : lbl.Text = "-error-"
                End Select
                lbl.AutoSize = True : lbl = Nothing
                Me.Controls.Add(lblList.Last)

                boxList.Add(New ComboBox())
                Dim box As ComboBox = boxList.Last
                p.X = 139 : p.Y = y - 3
                box.Location = p : box.Name = "box_" & i
                box.Size = New System.Drawing.Size(105, 21)
                box.DropDownStyle = ComboBoxStyle.DropDownList
                ' Combo items are the gbUM(i) unit choices in order, so SelectedIndex is the same
                ' unit index kept in gbUM(i).Index and written to the file.
                For k As Integer = 0 To frmMainScreen.gbUM(i).Count - 1
                    box.Items.Add(frmMainScreen.gbUM(i)(k))
                Next k : box = Nothing
                Me.Controls.Add(boxList.Last)

                udList.Add(New NumericUpDown)
                Dim ud As NumericUpDown = udList.Last
                p.X = 250 : p.Y = y - 2
                ud.Location = p : ud.Name = "ud_" & i
                ud.Minimum = 0 : ud.Maximum = 10
                ud.DecimalPlaces = 0
                ud.Width = 68 : ud.Height = 20
                Me.Controls.Add(udList.Last)
                ' The reference-frequency row takes no precision input; its spinner is hidden but
                ' its value is still saved.
                If frmMainScreen.gbUM(i).Description = "Frequenza di riferimento" Then ud.Visible = False
                ud = Nothing
                y += dy
            Next i
        Else
            ' Setting SelectedIndex to 0 below raises no change event when it is already 0, so the
            ' custom values are reloaded here explicitly.
            If box_StandardSettings.SelectedIndex = 0 Then RefreshParameter()
            For i = 0 To lblList.Count - 1
                Select Case frmMainScreen.gbUM(i).Description
                    Case "Current" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(77)
                    Case "Displacement" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(80)
                    Case "Frequency" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(138)
                    Case "Heat flux" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(131)
                    Case "Length" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(142)
                    Case "Mass" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(140)
                    Case "Mass flow" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(79)
                    Case "Power input" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(75)
                    Case "Pressure" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(137)
                    Case "Speed" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(2126)
                    Case "Swept volume" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(134)
                    Case "Temperature" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(135)
                    Case "Temperature Difference" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(136)
                    Case "Volume" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(141)
                    Case "Volume Flow" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(2139)
                    Case "COP" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(78)
                    Case "Frequenza di riferimento" : lblList(i).Text = frmMainScreen.gbDizionario.Desc2(3009)
                    Case Else : lblList(i).Text = "-error-"
                End Select
            Next i
        End If
        ' When this changes the selection, SelectedIndexChanged runs RefreshParameter, which fills
        ' newly created combos and spinners.
        box_StandardSettings.SelectedIndex = 0
        lbl_Unit.Text = frmMainScreen.gbDizionario.Desc2(152)
        lbl_Precision.Text = frmMainScreen.gbDizionario.Desc2(154)
        cmd_Save.Text = frmMainScreen.gbDizionario.Desc2(13)
    End Sub
    Private Sub cmd_Save_Click(sender As Object, e As EventArgs) Handles cmd_Save.Click
        On Error GoTo OpenError
        ' The file is overwritten. Any error, including a missing PRIBEVIO-CO2 folder, jumps to
        ' OpenError.
        Dim fp As New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\UM2.txt")
        Dim i As Integer
        ' One line per row, in the form "unit index_precision"; for example, unit 2 with precision
        ' 3 gives "2_3".
        For i = 0 To boxList.Count - 2
            fp.WriteLine(CStr(boxList(i).SelectedIndex) & "_" & CStr(udList(i).Value))
        Next i
        ' After the loop, i equals boxList.Count - 1, so the last row is written without a
        ' trailing line break.
        fp.Write(CStr(boxList(i).SelectedIndex) & "_" & CStr(udList(i).Value))
        fp.Close() 'chiude il file

        With frmMainScreen
            ' The last row's unit index chooses between two start indices kept by the main screen;
            ' the IP preset sets that index to 1 and the SI preset sets it to 0.
            If boxList(boxList.Count - 1).SelectedIndex = 1 Then _
                .box_pSupDisp.SelectedIndex = .gbMotStart_UL Else .box_pSupDisp.SelectedIndex = .gbMotStart
        End With
        Me.Close()
        Exit Sub
OpenError:
        ' The writer may still be open if the error came after it was created; a failure while
        ' closing is ignored so the message is still shown.
        CloseWriterQuietly(fp)
        MsgBox("UM.txt not found", vbCritical)
    End Sub

    ''' <summary>
    ''' Closes the writer without letting any exception escape, so it can run inside the error
    ''' handler.
    ''' </summary>
    Private Sub CloseWriterQuietly(w As IO.StreamWriter)
        Try
            If w IsNot Nothing Then w.Close()
        Catch
        End Try
    End Sub
    Private Sub box_StandardSettings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_StandardSettings.SelectedIndexChanged
        RefreshParameter()
    End Sub
    Public Sub RefreshParameter()
        ' The arrays have Count+1 slots, but the presets replace them with 17-element arrays, so
        ' boxList must have at most 17 rows.
        Dim UM(boxList.Count) As Integer, PreUM(boxList.Count) As Integer
        Dim i As Integer
        Select Case box_StandardSettings.SelectedIndex
            Case 0 '"CUSTOM"
                With frmMainScreen.gbUM
                    For i = 0 To boxList.Count - 1
                        ' For custom settings, each row's stored unit index and precision are
                        ' reloaded from gbUM.
                        UM(i) = .Item(i).Index : PreUM(i) = .Item(i).Precision
                    Next
                End With
            Case 1 '"SI"
                ' Each array position is a row: UM gives the combo index and PreUM the precision.
                UM = {1, 0, 2, 0, 1, 0, 1, 0, 0, 0, 0, 0, 1, 2, 0, 0, 0}
                PreUM = {0, 3, 0, 2, 3, 2, 1, 2, 0, 0, 2, 2, 3, 0, 0, 2, 0}
            Case 2 '"IP"
                UM = {8, 0, 4, 6, 2, 2, 2, 11, 0, 0, 0, 2, 2, 3, 0, 1, 1}
                PreUM = {3, 3, 0, 1, 3, 2, 1, 0, 0, 0, 2, 1, 3, 2, 0, 2, 0}
        End Select
        For i = 0 To boxList.Count - 1
            ' Each unit index must exist in that row's combo, and each precision must lie within
            ' the spinner's range of 0 to 10.
            boxList(i).SelectedIndex = UM(i)
            udList(i).Value = PreUM(i)
        Next
    End Sub

End Class
