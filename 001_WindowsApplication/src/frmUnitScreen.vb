' Builds a unit-of-measure settings screen with one row per entry of frm_Main.gbUM: a label, a
' drop-down of that entry's unit choices and a precision spinner. The rows are created once, on
' first load, and kept in three parallel lists. RefreshParameter fills the rows either from gbUM's
' current Index and Precision or from one of two fixed presets, picked with box_StandardSettings.
' Saving writes one "selectedIndex_precision" line per row to a text file in the common documents
' folder, sets frm_Main.modUM and closes the form. Rows are matched to gbUM, the preset arrays and
' the file lines purely by position.
Imports System.IO

Public Class frmUnitScreen

    ''' <summary>
    ''' The three lists are parallel: element i of each belongs to gbUM(i), and both saving and
    ''' refreshing rely on that shared index.
    ''' </summary>
    Dim lblList As New List(Of Windows.Forms.Label)
    Dim boxList As New List(Of Windows.Forms.ComboBox)
    Dim udList As New List(Of Windows.Forms.NumericUpDown)

    Private Sub frmUnitScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer, y As Integer, sy As Integer, pnt As New System.Drawing.Point
        ' Controls are built only when lblList is empty; once rows exist, a later load only resets
        ' label texts and values.
        If lblList.Count = 0 Then
            ' Rows start at y=80 and step 27 pixels, so row 2 sits at 80+2*27=134.
            y = 80 : sy = 27
            For i = 0 To frm_Main.gbUM.Count - 1
                'Label
                lblList.Add(New Windows.Forms.Label)
                With lblList.Last
                    pnt.X = 12 : pnt.Y = y : .Location = pnt
                    .Name = "lbl_" & i
                    ' Known quantities show their description unchanged, the Italian
                    ' reference-frequency description is shown as "Reference frequency", and any
                    ' unlisted description shows "-error-".
                    Select Case frm_Main.gbUM(i).Description
                        Case "Current" : .Text = frm_Main.gbUM(i).Description
                        Case "Displacement" : .Text = frm_Main.gbUM(i).Description
                        Case "Frequency" : .Text = frm_Main.gbUM(i).Description
                        Case "Heat flux" : .Text = frm_Main.gbUM(i).Description
                        Case "Length" : .Text = frm_Main.gbUM(i).Description
                        Case "Mass" : .Text = frm_Main.gbUM(i).Description
                        Case "Mass flow" : .Text = frm_Main.gbUM(i).Description
                        Case "Power input" : .Text = frm_Main.gbUM(i).Description
                        Case "Pressure" : .Text = frm_Main.gbUM(i).Description
                        Case "Speed" : .Text = frm_Main.gbUM(i).Description
                        Case "Swept volume" : .Text = frm_Main.gbUM(i).Description
                        Case "Temperature" : .Text = frm_Main.gbUM(i).Description
                        Case "Temperature Difference" : .Text = frm_Main.gbUM(i).Description
                        Case "Volume" : .Text = frm_Main.gbUM(i).Description
                        Case "Volume Flow" : .Text = frm_Main.gbUM(i).Description
                        Case "COP" : .Text = frm_Main.gbUM(i).Description
                        Case "Frequenza di riferimento" : .Text = "Reference frequency"
                        Case "Entropy" : .Text = frm_Main.gbUM(i).Description
                        Case "Enthalpy" : .Text = frm_Main.gbUM(i).Description
                        Case "Energy" : .Text = frm_Main.gbUM(i).Description
                        Case "Density" : .Text = frm_Main.gbUM(i).Description
                        Case Else : .Text = "-error-"
                    End Select
                    .AutoSize = True
                End With
                Me.Controls.Add(lblList.Last)
                'Item List
                boxList.Add(New Windows.Forms.ComboBox)
                With boxList.Last
                    pnt.X = 139 : pnt.Y = y - 3 : .Location = pnt
                    .Name = "box_" & i : .Size = New Size(105, 21)
                    .DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
                    ' Items are added in gbUM(i)'s own order, so a row's SelectedIndex is a
                    ' position in that collection.
                    For j = 0 To frm_Main.gbUM(i).Count - 1
                        .Items.Add(frm_Main.gbUM(i)(j))
                    Next
                End With
                Me.Controls.Add(boxList.Last)
                'Precision Box
                udList.Add(New Windows.Forms.NumericUpDown)
                With udList.Last
                    pnt.X = 250 : pnt.Y = y - 2 : .Location = pnt
                    .Name = "ud_" & i
                    ' Precision is a whole number from 0 to 10, and every preset precision falls
                    ' inside that range.
                    .Minimum = 0 : .Maximum = 10 : .DecimalPlaces = 0
                    .Width = 68 : .Height = 20
                End With
                Me.Controls.Add(udList.Last)
                ' The reference-frequency spinner is only hidden, so RefreshParameter still sets
                ' its value and saving still writes it.
                If frm_Main.gbUM(i).Description = "Frequenza di riferimento" Then udList.Last.Visible = False
                y += sy
            Next
        Else
            ' If the selector is already at 0, the assignment at the end raises no
            ' SelectedIndexChanged, so the gbUM values are reloaded here instead. Any other index
            ' changes to 0 there, and the event handler does the refresh.
            If box_StandardSettings.SelectedIndex = 0 Then
                RefreshParameter()
            End If
            For i = 0 To lblList.Count - 1
                Select Case frm_Main.gbUM(i).Description
                    Case "Current" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Displacement" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Frequency" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Heat flux" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Length" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Mass" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Mass flow" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Power input" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Pressure" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Speed" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Swept volume" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Temperature" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Temperature Difference" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Volume" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Volume Flow" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "COP" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Frequenza di riferimento" : lblList(i).Text = "Reference frequency"
                    Case "Entropy" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Enthalpy" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Energy" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case "Density" : lblList(i).Text = frm_Main.gbUM(i).Description
                    Case Else : lblList(i).Text = "-error-"
                End Select
            Next
        End If
        ' On first load the index moves from -1 to 0, which raises the event and fills every new
        ' row from gbUM.
        box_StandardSettings.SelectedIndex = 0
    End Sub

    Private Sub cmd_Save_Click(sender As Object, e As EventArgs) Handles cmd_Save.Click
        ' Any failure while opening or writing jumps to eh. The form then stays open and modUM is
        ' left unset.
        On Error GoTo eh
        Dim objWriter As New System.IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\UM2.txt")
        Dim i As Integer
        ' Every row except the last is written with WriteLine. After the loop, i equals Count-1,
        ' so the last row is written with no trailing newline. With 21 rows, rows 0 to 19 each end
        ' a line, row 20 follows, and a line such as "2_3" means unit index 2 with precision 3.
        For i = 0 To boxList.Count - 2
            objWriter.WriteLine(boxList(i).SelectedIndex & "_" & udList(i).Value)
        Next
        objWriter.Write(boxList(i).SelectedIndex & "_" & udList(i).Value)
        objWriter.Close()
        ' modUM is set only after the file has been fully written and closed.
        frm_Main.modUM = True
        Me.Close()
        Exit Sub
eh:
        CloseWriterQuietly(objWriter)
        MsgBox("UM.txt not found", vbCritical)
    End Sub

    ''' <summary>
    ''' Closes a writer while ignoring Nothing and any exception from Close, so the error path
    ''' cannot raise a second error.
    ''' </summary>
    Private Sub CloseWriterQuietly(w As StreamWriter)
        Try
            If w IsNot Nothing Then w.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Picking a preset at once overwrites every drop-down and spinner on the screen.
    ''' </summary>
    Private Sub box_StandardSettings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_StandardSettings.SelectedIndexChanged
        RefreshParameter()
    End Sub

    Sub RefreshParameter()
        Dim i As Integer
        ' VB sizes these arrays with upper bound Count, giving one spare slot. For any index other
        ' than 0, 1 or 2, such as -1, they stay all zero, and every row gets its first unit with
        ' precision 0.
        Dim iList(boxList.Count) As Integer, pList(boxList.Count) As Integer
        Select Case box_StandardSettings.SelectedIndex
            Case 0
                With frm_Main.gbUM
                    For i = 0 To boxList.Count - 1
                        iList(i) = .Item(i).Index
                        pList(i) = .Item(i).Precision
                    Next
                End With
            Case 1
                ' Each preset holds 21 values, applied to rows in order. In preset 1, for example,
                ' row 2 selects unit index 2 with precision 0, and row 19 selects unit index 4
                ' with precision 0.
                iList = New Integer() {0, 0, 2, 0, 1, 0, 1, 0, 0, 0, 0, 0, 1, 2, 0, 0, 0, 0, 0, 4, 0}
                pList = New Integer() {3, 3, 0, 2, 3, 2, 1, 2, 0, 0, 2, 2, 3, 0, 0, 2, 0, 3, 3, 0, 0}
            Case 2
                iList = New Integer() {8, 0, 4, 6, 2, 2, 2, 11, 0, 0, 0, 2, 2, 3, 0, 1, 1, 2, 3, 3, 1}
                pList = New Integer() {3, 3, 0, 1, 3, 2, 1, 0, 0, 0, 2, 1, 3, 2, 0, 2, 0, 3, 3, 0, 0}
        End Select
        ' Values are written back row by row, so each iList entry has to be a valid item position
        ' in the matching drop-down.
        For i = 0 To boxList.Count - 1
            boxList(i).SelectedIndex = iList(i)
            udList(i).Value = pList(i)
        Next
    End Sub

End Class
