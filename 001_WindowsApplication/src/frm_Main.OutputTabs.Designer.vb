Imports System.Math
Imports System.Data.SqlTypes
Imports MathNet.Numerics.Interpolation
Imports System.Drawing.Drawing2D
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text.RegularExpressions

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle38 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As DataGridViewCellStyle = New DataGridViewCellStyle()
        ' 
        ' tblSel1
        ' 
        DataGridViewCellStyle38.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = DataGridViewTriState.[True]
        Me.tblSel1.RowHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.tblSel1.RowHeadersVisible = False
        Me.tblSel1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblSel1.RowTemplate.ReadOnly = True
        Me.tblSel1.RowTemplate.Resizable = DataGridViewTriState.[False]
        Me.tblSel1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblSel1.Size = New System.Drawing.Size(1302, 659)
        Me.tblSel1.TabIndex = 7
        ' 
        ' dSel1
        ' 
        Me.dSel1.HeaderText = "x"
        Me.dSel1.Name = "dSel1"
        Me.dSel1.ReadOnly = True
        Me.dSel1.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' dSel2
        ' 
        DataGridViewCellStyle39.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dSel2.DefaultCellStyle = DataGridViewCellStyle39
        Me.dSel2.FillWeight = 90.0F
        Me.dSel2.HeaderText = "x"
        Me.dSel2.Name = "dSel2"
        Me.dSel2.ReadOnly = True
        Me.dSel2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' dSel3
        ' 
        Me.dSel3.FillWeight = 2.0F
        Me.dSel3.HeaderText = "x"
        Me.dSel3.Name = "dSel3"
        Me.dSel3.ReadOnly = True
        Me.dSel3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' dsel4
        ' 
        Me.dsel4.HeaderText = "x"
        Me.dsel4.Name = "dsel4"
        Me.dsel4.ReadOnly = True
        Me.dsel4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' dsel5
        ' 
        DataGridViewCellStyle40.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.dsel5.DefaultCellStyle = DataGridViewCellStyle40
        Me.dsel5.FillWeight = 90.0F
        Me.dsel5.HeaderText = "x"
        Me.dsel5.Name = "dsel5"
        Me.dsel5.ReadOnly = True
        Me.dsel5.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' tabOutput
        ' 
        Me.tabOutput.AutoScroll = True
        Me.tabOutput.BackColor = System.Drawing.Color.White
        Me.tabOutput.Controls.Add(Me.lbl_tabHR)
        Me.tabOutput.Controls.Add(Me.lbl_clickToZom)
        Me.tabOutput.Controls.Add(Me.ph_Chart)
        Me.tabOutput.Controls.Add(Me.lbl_titleNote)
        Me.tabOutput.Controls.Add(Me.lbl_note)
        Me.tabOutput.Controls.Add(Me.lbl_tabOut)
        Me.tabOutput.Controls.Add(Me.cmd_delTemp)
        Me.tabOutput.Controls.Add(Me.tblHeatRecovery)
        Me.tabOutput.Controls.Add(Me.cmd_addTemp)
        Me.tabOutput.Controls.Add(Me.tblResult)
        Me.tabOutput.Controls.Add(Me.tblSystem)
        Me.tabOutput.Controls.Add(Me.tblCycle)
        Me.tabOutput.Controls.Add(Me.tblInfo)
        Me.tabOutput.Controls.Add(Me.lbl_Temp)
        Me.tabOutput.Controls.Add(Me.txt_Temp)
        Me.tabOutput.Controls.Add(Me.box_HR)
        Me.tabOutput.Location = New System.Drawing.Point(4, 27)
        Me.tabOutput.Name = "tabOutput"
        Me.tabOutput.Padding = New Padding(3)
        Me.tabOutput.Size = New System.Drawing.Size(1327, 707)
        Me.tabOutput.TabIndex = 1
        Me.tabOutput.Text = "Result"
        ' 
        ' lbl_tabHR
        ' 
        Me.lbl_tabHR.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lbl_tabHR.BackColor = System.Drawing.Color.White
        Me.lbl_tabHR.FlatStyle = FlatStyle.Flat
        Me.lbl_tabHR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F, System.Drawing.FontStyle.Bold)
        Me.lbl_tabHR.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_tabHR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_tabHR.Location = New System.Drawing.Point(7, 504)
        Me.lbl_tabHR.Name = "lbl_tabHR"
        Me.lbl_tabHR.Size = New System.Drawing.Size(151, 23)
        Me.lbl_tabHR.TabIndex = 19
        Me.lbl_tabHR.Text = "Heat Recovery"
        Me.lbl_tabHR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' lbl_clickToZom
        ' 
        Me.lbl_clickToZom.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.lbl_clickToZom.AutoSize = True
        Me.lbl_clickToZom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0F, System.Drawing.FontStyle.Italic)
        Me.lbl_clickToZom.Location = New System.Drawing.Point(1186, 301)
        Me.lbl_clickToZom.Name = "lbl_clickToZom"
        Me.lbl_clickToZom.Size = New System.Drawing.Size(171, 17)
        Me.lbl_clickToZom.TabIndex = 17
        Me.lbl_clickToZom.Text = "Click on the chart to zoom"
        Me.lbl_clickToZom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' ph_Chart
        ' 
        Me.ph_Chart.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        Dim ChartArea1 As ChartArea = New ChartArea()
        Dim legend1 As Legend = New Legend()
        Dim LegendItem1 As LegendItem = New LegendItem()
        Dim LegendItem2 As LegendItem = New LegendItem()
        Dim LegendItem3 As LegendItem = New LegendItem()
        Dim LegendItem4 As LegendItem = New LegendItem()
        Dim LegendItem5 As LegendItem = New LegendItem()
        ChartArea1.AxisX.Crossing = -1.7976931348623157E+308R
        ChartArea1.AxisX.Interval = 50.0R
        ChartArea1.AxisX.IntervalOffsetType = DateTimeIntervalType.Number
        ChartArea1.AxisX.IsStartedFromZero = False
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.MajorGrid.Interval = 50.0R
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.Maximum = 650.0R
        ChartArea1.AxisX.Minimum = 50.0R
        ChartArea1.AxisX.Title = "Enthalpy [kJ/kg]"
        ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea1.AxisY.MajorTickMark.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.Maximum = 150.0R
        ChartArea1.AxisY.Minimum = 0.0R
        ChartArea1.AxisY.TextOrientation = TextOrientation.Rotated270
        ChartArea1.AxisY.Title = "Pressure [bar]"
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 82.0F
        ChartArea1.InnerPlotPosition.Width = 93.0F
        ChartArea1.InnerPlotPosition.X = 7.0F
        ChartArea1.InnerPlotPosition.Y = 3.0F
        ChartArea1.Name = "ChartArea1"
        Me.ph_Chart.ChartAreas.Add(ChartArea1)
        legend1.BackColor = System.Drawing.Color.White
        legend1.BorderColor = System.Drawing.Color.Gray
        LegendItem1.BorderColor = System.Drawing.Color.OrangeRed
        LegendItem1.BorderWidth = 2
        LegendItem1.Color = System.Drawing.Color.OrangeRed
        LegendItem1.ImageStyle = LegendImageStyle.Line
        LegendItem1.Name = "Isotherms (T≤140°C)"
        LegendItem2.BorderWidth = 2
        LegendItem2.Color = System.Drawing.Color.Black
        LegendItem2.ImageStyle = LegendImageStyle.Line
        LegendItem2.Name = "Isotherms (T>140°C)"
        LegendItem3.BorderWidth = 4
        LegendItem3.Color = System.Drawing.Color.Black
        LegendItem3.ImageStyle = LegendImageStyle.Line
        LegendItem3.Name = "Saturation curve"
        LegendItem4.BorderColor = System.Drawing.Color.Maroon
        LegendItem4.BorderWidth = 6
        LegendItem4.Color = System.Drawing.Color.Maroon
        LegendItem4.ImageStyle = LegendImageStyle.Line
        LegendItem4.Name = "Operating Cycle"
        LegendItem5.BorderColor = System.Drawing.Color.Blue
        LegendItem5.BorderWidth = 6
        LegendItem5.Color = System.Drawing.Color.Blue
        LegendItem5.Enabled = False
        LegendItem5.ImageStyle = LegendImageStyle.Line
        LegendItem5.Name = "Low Temperature"
        legend1.CustomItems.Add(LegendItem1)
        legend1.CustomItems.Add(LegendItem2)
        legend1.CustomItems.Add(LegendItem3)
        legend1.CustomItems.Add(LegendItem4)
        legend1.CustomItems.Add(LegendItem5)
        legend1.DockedToChartArea = "ChartArea1"
        legend1.Docking = Docking.Left
        legend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        legend1.IsTextAutoFit = False
        legend1.LegendStyle = LegendStyle.Column
        legend1.Name = "Legend1"
        Me.ph_Chart.Legends.Add(legend1)
        Me.ph_Chart.Location = New System.Drawing.Point(525, 8)
        Me.ph_Chart.Name = "ph_Chart"
        Me.ph_Chart.Size = New System.Drawing.Size(792, 312)
        Me.ph_Chart.TabIndex = 16
        Me.ph_Chart.Text = "Chart1"
        ' 
        ' lbl_titleNote
        ' 
        Me.lbl_titleNote.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lbl_titleNote.BackColor = System.Drawing.Color.White
        Me.lbl_titleNote.FlatStyle = FlatStyle.Flat
        Me.lbl_titleNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F, System.Drawing.FontStyle.Bold)
        Me.lbl_titleNote.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_titleNote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_titleNote.Location = New System.Drawing.Point(7, 193)
        Me.lbl_titleNote.Name = "lbl_titleNote"
        Me.lbl_titleNote.Size = New System.Drawing.Size(151, 23)
        Me.lbl_titleNote.TabIndex = 15
        Me.lbl_titleNote.Text = "Warning"
        Me.lbl_titleNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_titleNote.Visible = False
        ' 
        ' lbl_note
        ' 
        Me.lbl_note.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lbl_note.AutoSize = True
        Me.lbl_note.Location = New System.Drawing.Point(7, 220)
        Me.lbl_note.Name = "lbl_note"
        Me.lbl_note.Size = New System.Drawing.Size(12, 18)
        Me.lbl_note.TabIndex = 14
        Me.lbl_note.Text = " "
        ' 
        ' lbl_tabOut
        ' 
        Me.lbl_tabOut.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lbl_tabOut.BackColor = System.Drawing.Color.White
        Me.lbl_tabOut.FlatStyle = FlatStyle.Flat
        Me.lbl_tabOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F, System.Drawing.FontStyle.Bold)
        Me.lbl_tabOut.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_tabOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_tabOut.Location = New System.Drawing.Point(7, 302)
        Me.lbl_tabOut.Name = "lbl_tabOut"
        Me.lbl_tabOut.Size = New System.Drawing.Size(151, 23)
        Me.lbl_tabOut.TabIndex = 13
        Me.lbl_tabOut.Text = "Output"
        Me.lbl_tabOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' cmd_delTemp
        ' 
        Me.cmd_delTemp.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.cmd_delTemp.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_delTemp.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_delTemp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_delTemp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_delTemp.FlatStyle = FlatStyle.Flat
        Me.cmd_delTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        Me.cmd_delTemp.ForeColor = System.Drawing.Color.White
        Me.cmd_delTemp.Location = New System.Drawing.Point(342, 529)
        Me.cmd_delTemp.Name = "cmd_delTemp"
        Me.cmd_delTemp.Size = New System.Drawing.Size(53, 23)
        Me.cmd_delTemp.TabIndex = 12
        Me.cmd_delTemp.Text = "Delete"
        Me.cmd_delTemp.UseVisualStyleBackColor = False
        Me.cmd_delTemp.Visible = False
        ' 
        ' tblHeatRecovery
        ' 
        Me.tblHeatRecovery.AllowUserToAddRows = False
        Me.tblHeatRecovery.AllowUserToDeleteRows = False
        Me.tblHeatRecovery.AllowUserToResizeColumns = False
        Me.tblHeatRecovery.AllowUserToResizeRows = False
        Me.tblHeatRecovery.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.tblHeatRecovery.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.tblHeatRecovery.BackgroundColor = System.Drawing.Color.White
        Me.tblHeatRecovery.BorderStyle = BorderStyle.None
        Me.tblHeatRecovery.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        Me.tblHeatRecovery.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.[True]
        Me.tblHeatRecovery.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.tblHeatRecovery.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tblHeatRecovery.Columns.AddRange(New DataGridViewColumn() {Me.hr1, Me.hr2, Me.hr3, Me.hr4})
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.[False]
        Me.tblHeatRecovery.DefaultCellStyle = DataGridViewCellStyle3
        Me.tblHeatRecovery.EnableHeadersVisualStyles = False
        Me.tblHeatRecovery.GridColor = System.Drawing.Color.SteelBlue
        Me.tblHeatRecovery.Location = New System.Drawing.Point(6, 558)
        Me.tblHeatRecovery.MultiSelect = False
        Me.tblHeatRecovery.Name = "tblHeatRecovery"
        Me.tblHeatRecovery.ReadOnly = True
        Me.tblHeatRecovery.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.[True]
        Me.tblHeatRecovery.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.tblHeatRecovery.RowHeadersVisible = False
        Me.tblHeatRecovery.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblHeatRecovery.RowTemplate.ReadOnly = True
        Me.tblHeatRecovery.RowTemplate.Resizable = DataGridViewTriState.[False]
        Me.tblHeatRecovery.ScrollBars = ScrollBars.Vertical
        Me.tblHeatRecovery.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblHeatRecovery.Size = New System.Drawing.Size(510, 145)
        Me.tblHeatRecovery.TabIndex = 11
        ' 
        ' hr1
        ' 
        Me.hr1.FillWeight = 70.0F
        Me.hr1.HeaderText = "High Pressure Side"
        Me.hr1.Name = "hr1"
        Me.hr1.ReadOnly = True
        Me.hr1.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' hr2
        ' 
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.hr2.DefaultCellStyle = DataGridViewCellStyle5
        Me.hr2.FillWeight = 40.0F
        Me.hr2.HeaderText = "Tin (CO2)" & Microsoft.VisualBasic.ChrW(13) & "[°C]"
        Me.hr2.Name = "hr2"
        Me.hr2.ReadOnly = True
        Me.hr2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' hr3
        ' 
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.hr3.DefaultCellStyle = DataGridViewCellStyle6
        Me.hr3.FillWeight = 40.0F
        Me.hr3.HeaderText = "Tout (CO2)" & Microsoft.VisualBasic.ChrW(13) & "[°C]"
        Me.hr3.Name = "hr3"
        Me.hr3.ReadOnly = True
        Me.hr3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' hr4
        ' 
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.hr4.DefaultCellStyle = DataGridViewCellStyle7
        Me.hr4.FillWeight = 50.0F
        Me.hr4.HeaderText = "Capacity" & Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.hr4.Name = "hr4"
        Me.hr4.ReadOnly = True
        Me.hr4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' cmd_addTemp
        ' 
        Me.cmd_addTemp.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.cmd_addTemp.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_addTemp.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_addTemp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_addTemp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_addTemp.FlatStyle = FlatStyle.Flat
        Me.cmd_addTemp.ForeColor = System.Drawing.Color.White
        Me.cmd_addTemp.Location = New System.Drawing.Point(277, 529)
        Me.cmd_addTemp.Name = "cmd_addTemp"
        Me.cmd_addTemp.Size = New System.Drawing.Size(53, 23)
        Me.cmd_addTemp.TabIndex = 8
        Me.cmd_addTemp.Text = "Add"
        Me.cmd_addTemp.UseVisualStyleBackColor = False
        Me.cmd_addTemp.Visible = False
        ' 
        ' tblResult
        ' 
        Me.tblResult.AllowUserToAddRows = False
        Me.tblResult.AllowUserToDeleteRows = False
        Me.tblResult.AllowUserToResizeColumns = False
        Me.tblResult.AllowUserToResizeRows = False
        Me.tblResult.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.tblResult.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.tblResult.BackgroundColor = System.Drawing.Color.White
        Me.tblResult.BorderStyle = BorderStyle.None
        Me.tblResult.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        Me.tblResult.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = DataGridViewTriState.[True]
        Me.tblResult.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.tblResult.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tblResult.Columns.AddRange(New DataGridViewColumn() {Me.r1, Me.r2, Me.r3, Me.r4, Me.r5})
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.WrapMode = DataGridViewTriState.[False]
        Me.tblResult.DefaultCellStyle = DataGridViewCellStyle16
        Me.tblResult.EnableHeadersVisualStyles = False
        Me.tblResult.GridColor = System.Drawing.Color.SteelBlue
        Me.tblResult.Location = New System.Drawing.Point(6, 328)
        Me.tblResult.MultiSelect = False
        Me.tblResult.Name = "tblResult"
        Me.tblResult.ReadOnly = True
        Me.tblResult.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = DataGridViewTriState.[True]
        Me.tblResult.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.tblResult.RowHeadersVisible = False
        Me.tblResult.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblResult.RowTemplate.ReadOnly = True
        Me.tblResult.RowTemplate.Resizable = DataGridViewTriState.[False]
        Me.tblResult.ScrollBars = ScrollBars.Vertical
        Me.tblResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblResult.Size = New System.Drawing.Size(510, 168)
        Me.tblResult.TabIndex = 7
        ' 
        ' r1
        ' 
        Me.r1.FillWeight = 151.0F
        Me.r1.HeaderText = "Stage"
        Me.r1.Name = "r1"
        Me.r1.ReadOnly = True
        Me.r1.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' r2
        ' 
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.r2.DefaultCellStyle = DataGridViewCellStyle8
        Me.r2.FillWeight = 93.0F
        Me.r2.HeaderText = "Ref. Capacity" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.r2.Name = "r2"
        Me.r2.ReadOnly = True
        Me.r2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' r3
        ' 
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.r3.DefaultCellStyle = DataGridViewCellStyle9
        Me.r3.FillWeight = 107.0F
        Me.r3.HeaderText = "Power Input" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.r3.Name = "r3"
        Me.r3.ReadOnly = True
        Me.r3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' r4
        ' 
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.r4.DefaultCellStyle = DataGridViewCellStyle10
        Me.r4.FillWeight = 70.0F
        Me.r4.HeaderText = "COP" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[W/W]"
        Me.r4.Name = "r4"
        Me.r4.ReadOnly = True
        Me.r4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' r5
        ' 
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.r5.DefaultCellStyle = DataGridViewCellStyle11
        Me.r5.FillWeight = 70.0F
        Me.r5.HeaderText = "Current" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[A]"
        Me.r5.Name = "r5"
        Me.r5.ReadOnly = True
        Me.r5.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' tblSystem
        ' 
        Me.tblSystem.AllowUserToAddRows = False
        Me.tblSystem.AllowUserToDeleteRows = False
        Me.tblSystem.AllowUserToResizeColumns = False
        Me.tblSystem.AllowUserToResizeRows = False
        Me.tblSystem.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left), AnchorStyles)
        Me.tblSystem.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.tblSystem.BackgroundColor = System.Drawing.Color.White
        Me.tblSystem.BorderStyle = BorderStyle.None
        Me.tblSystem.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        Me.tblSystem.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.WrapMode = DataGridViewTriState.[True]
        Me.tblSystem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.tblSystem.ColumnHeadersVisible = False
        Me.tblSystem.Columns.AddRange(New DataGridViewColumn() {Me.s1, Me.s2, Me.s3, Me.s4, Me.s5, Me.s6, Me.s7})
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.WrapMode = DataGridViewTriState.[False]
        Me.tblSystem.DefaultCellStyle = DataGridViewCellStyle13
        Me.tblSystem.EnableHeadersVisualStyles = False
        Me.tblSystem.GridColor = System.Drawing.Color.SteelBlue
        Me.tblSystem.Location = New System.Drawing.Point(6, 8)
        Me.tblSystem.MultiSelect = False
        Me.tblSystem.Name = "tblSystem"
        Me.tblSystem.ReadOnly = True
        Me.tblSystem.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.WrapMode = DataGridViewTriState.[False]
        Me.tblSystem.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.tblSystem.RowHeadersVisible = False
        Me.tblSystem.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblSystem.RowTemplate.ReadOnly = True
        Me.tblSystem.RowTemplate.Resizable = DataGridViewTriState.[False]
        Me.tblSystem.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblSystem.Size = New System.Drawing.Size(510, 178)
        Me.tblSystem.TabIndex = 6
        ' 
        ' s1
        ' 
        Me.s1.FillWeight = 190.0F
        Me.s1.HeaderText = "Second medium temperature"
        Me.s1.Name = "s1"
        Me.s1.ReadOnly = True
        Me.s1.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' s2
        ' 
        Me.s2.FillWeight = 87.0F
        Me.s2.HeaderText = "Comp Name"
        Me.s2.Name = "s2"
        Me.s2.ReadOnly = True
        Me.s2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' s3
        ' 
        DataGridViewCellStyle18.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.s3.DefaultCellStyle = DataGridViewCellStyle18
        Me.s3.FillWeight = 25.0F
        Me.s3.HeaderText = "FS"
        Me.s3.Name = "s3"
        Me.s3.ReadOnly = True
        Me.s3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' s4
        ' 
        DataGridViewCellStyle19.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.s4.DefaultCellStyle = DataGridViewCellStyle19
        Me.s4.FillWeight = 25.0F
        Me.s4.HeaderText = "VC"
        Me.s4.Name = "s4"
        Me.s4.ReadOnly = True
        Me.s4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' s5
        ' 
        DataGridViewCellStyle20.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.s5.DefaultCellStyle = DataGridViewCellStyle20
        Me.s5.FillWeight = 25.0F
        Me.s5.HeaderText = "VS"
        Me.s5.Name = "s5"
        Me.s5.ReadOnly = True
        Me.s5.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' s6
        ' 
        DataGridViewCellStyle21.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.s6.DefaultCellStyle = DataGridViewCellStyle21
        Me.s6.FillWeight = 70.0F
        Me.s6.HeaderText = "VC %Cap."
        Me.s6.Name = "s6"
        Me.s6.ReadOnly = True
        ' 
        ' s7
        ' 
        DataGridViewCellStyle22.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.s7.DefaultCellStyle = DataGridViewCellStyle22
        Me.s7.FillWeight = 63.0F
        Me.s7.HeaderText = "VS Freq."
        Me.s7.Name = "s7"
        Me.s7.ReadOnly = True
        ' 
        ' tblCycle
        ' 
        Me.tblCycle.AllowUserToAddRows = False
        Me.tblCycle.AllowUserToDeleteRows = False
        Me.tblCycle.AllowUserToResizeColumns = False
        Me.tblCycle.AllowUserToResizeRows = False
        Me.tblCycle.Anchor = CType(((AnchorStyles.Bottom Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        Me.tblCycle.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.tblCycle.BackgroundColor = System.Drawing.Color.White
        Me.tblCycle.BorderStyle = BorderStyle.None
        Me.tblCycle.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle23.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = DataGridViewTriState.[True]
        Me.tblCycle.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.tblCycle.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tblCycle.Columns.AddRange(New DataGridViewColumn() {Me.xx1, Me.x2, Me.x3, Me.x4, Me.x5, Me.x6, Me.x7, Me.x8, Me.x9})
        DataGridViewCellStyle24.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = DataGridViewTriState.[False]
        Me.tblCycle.DefaultCellStyle = DataGridViewCellStyle24
        Me.tblCycle.EnableHeadersVisualStyles = False
        Me.tblCycle.GridColor = System.Drawing.Color.White
        Me.tblCycle.Location = New System.Drawing.Point(547, 328)
        Me.tblCycle.Name = "tblCycle"
        Me.tblCycle.ReadOnly = True
        Me.tblCycle.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle25.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = DataGridViewTriState.[True]
        Me.tblCycle.RowHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.tblCycle.RowHeadersVisible = False
        Me.tblCycle.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle26.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.tblCycle.RowsDefaultCellStyle = DataGridViewCellStyle26
        Me.tblCycle.RowTemplate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.tblCycle.RowTemplate.ReadOnly = True
        Me.tblCycle.RowTemplate.Resizable = DataGridViewTriState.[False]
        Me.tblCycle.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblCycle.Size = New System.Drawing.Size(770, 372)
        Me.tblCycle.TabIndex = 5
        ' 
        ' xx1
        ' 
        DataGridViewCellStyle27.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.xx1.DefaultCellStyle = DataGridViewCellStyle27
        Me.xx1.FillWeight = 32.69167F
        Me.xx1.HeaderText = "#"
        Me.xx1.Name = "xx1"
        Me.xx1.ReadOnly = True
        Me.xx1.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x2
        ' 
        Me.x2.FillWeight = 54.48612F
        Me.x2.HeaderText = "Pressure" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.x2.Name = "x2"
        Me.x2.ReadOnly = True
        Me.x2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x3
        ' 
        Me.x3.FillWeight = 60.0F
        Me.x3.HeaderText = "Temperature" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.x3.Name = "x3"
        Me.x3.ReadOnly = True
        Me.x3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x4
        ' 
        Me.x4.FillWeight = 54.48612F
        Me.x4.HeaderText = "Enthalpy" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[kJ/kg]"
        Me.x4.Name = "x4"
        Me.x4.ReadOnly = True
        Me.x4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x5
        ' 
        Me.x5.FillWeight = 54.48612F
        Me.x5.HeaderText = "Entropy" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[kJ/kgK]"
        Me.x5.Name = "x5"
        Me.x5.ReadOnly = True
        Me.x5.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x6
        ' 
        Me.x6.FillWeight = 54.48612F
        Me.x6.HeaderText = "Density" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[kg/m3]"
        Me.x6.Name = "x6"
        Me.x6.ReadOnly = True
        Me.x6.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x7
        ' 
        Me.x7.FillWeight = 52.0F
        Me.x7.HeaderText = "Quality" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[-]"
        Me.x7.Name = "x7"
        Me.x7.ReadOnly = True
        Me.x7.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x8
        ' 
        Me.x8.FillWeight = 54.48612F
        Me.x8.HeaderText = "Massflow" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.x8.Name = "x8"
        Me.x8.ReadOnly = True
        Me.x8.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' x9
        ' 
        Me.x9.FillWeight = 60.0F
        Me.x9.HeaderText = "Volumeflow" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "[m3/h]"
        Me.x9.Name = "x9"
        Me.x9.ReadOnly = True
        Me.x9.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' tblInfo
        ' 
        Me.tblInfo.AllowUserToAddRows = False
        Me.tblInfo.AllowUserToDeleteRows = False
        Me.tblInfo.AllowUserToResizeColumns = False
        Me.tblInfo.AllowUserToResizeRows = False
        Me.tblInfo.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.tblInfo.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.tblInfo.BackgroundColor = System.Drawing.Color.White
        Me.tblInfo.BorderStyle = BorderStyle.None
        Me.tblInfo.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle28.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle28.WrapMode = DataGridViewTriState.[True]
        Me.tblInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.tblInfo.ColumnHeadersVisible = False
        Me.tblInfo.Columns.AddRange(New DataGridViewColumn() {Me.Infotext})
        DataGridViewCellStyle29.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.WrapMode = DataGridViewTriState.[False]
        Me.tblInfo.DefaultCellStyle = DataGridViewCellStyle29
        Me.tblInfo.EnableHeadersVisualStyles = False
        Me.tblInfo.GridColor = System.Drawing.Color.White
        Me.tblInfo.Location = New System.Drawing.Point(6, 217)
        Me.tblInfo.MultiSelect = False
        Me.tblInfo.Name = "tblInfo"
        Me.tblInfo.ReadOnly = True
        Me.tblInfo.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle30.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = DataGridViewTriState.[True]
        Me.tblInfo.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.tblInfo.RowHeadersVisible = False
        Me.tblInfo.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblInfo.RowTemplate.Height = 19
        Me.tblInfo.RowTemplate.ReadOnly = True
        Me.tblInfo.RowTemplate.Resizable = DataGridViewTriState.[False]
        Me.tblInfo.ScrollBars = ScrollBars.Vertical
        Me.tblInfo.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblInfo.Size = New System.Drawing.Size(510, 76)
        Me.tblInfo.TabIndex = 18
        ' 
        ' Infotext
        ' 
        Me.Infotext.HeaderText = "Column1"
        Me.Infotext.Name = "Infotext"
        Me.Infotext.ReadOnly = True
        ' 
        ' lbl_Temp
        ' 
        Me.lbl_Temp.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lbl_Temp.BackColor = System.Drawing.Color.White
        Me.lbl_Temp.FlatStyle = FlatStyle.Flat
        Me.lbl_Temp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Temp.Location = New System.Drawing.Point(167, 527)
        Me.lbl_Temp.Name = "lbl_Temp"
        Me.lbl_Temp.Size = New System.Drawing.Size(50, 23)
        Me.lbl_Temp.TabIndex = 10
        Me.lbl_Temp.Text = "[°C]:"
        Me.lbl_Temp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Temp.Visible = False
        ' 
        ' txt_Temp
        ' 
        Me.txt_Temp.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.txt_Temp.Location = New System.Drawing.Point(224, 530)
        Me.txt_Temp.Name = "txt_Temp"
        Me.txt_Temp.Size = New System.Drawing.Size(40, 24)
        Me.txt_Temp.TabIndex = 9
        Me.txt_Temp.TextAlign = HorizontalAlignment.Center
        Me.txt_Temp.Visible = False
        ' 
        ' box_HR
        ' 
        Me.box_HR.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.box_HR.DropDownStyle = ComboBoxStyle.DropDownList
        Me.box_HR.FormattingEnabled = True
        Me.box_HR.Items.AddRange(New Object() {"Heat Recovery Capacity", "Intermediate outlet temp."})
        Me.box_HR.Location = New System.Drawing.Point(7, 529)
        Me.box_HR.Name = "box_HR"
        Me.box_HR.Size = New System.Drawing.Size(159, 26)
        Me.box_HR.TabIndex = 42
        Me.box_HR.Visible = False
        ' 
        ' tabSeasResults
        ' 
        Me.tabSeasResults.Controls.Add(Me.lbl_legItemClick)
        Me.tabSeasResults.Controls.Add(Me.lbl_msgAttention)
        Me.tabSeasResults.Controls.Add(Me.cmd_exportSeasResults)
        Me.tabSeasResults.Controls.Add(Me.lbl_titleSeasRes)
        Me.tabSeasResults.Controls.Add(Me.tabSeasonalResults)
        Me.tabSeasResults.Controls.Add(Me.tbl_seasYearResults)
        Me.tabSeasResults.Controls.Add(Me.TabSeasonalCharts)
        Me.tabSeasResults.Location = New System.Drawing.Point(4, 27)
        Me.tabSeasResults.Name = "tabSeasResults"
        Me.tabSeasResults.Padding = New Padding(3)
        Me.tabSeasResults.Size = New System.Drawing.Size(1327, 707)
        Me.tabSeasResults.TabIndex = 3
        Me.tabSeasResults.Text = "Seasonal Result"
        Me.tabSeasResults.UseVisualStyleBackColor = True
        ' 
        ' lbl_legItemClick
        ' 
        Me.lbl_legItemClick.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.lbl_legItemClick.AutoSize = True
        Me.lbl_legItemClick.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F, System.Drawing.FontStyle.Italic)
        Me.lbl_legItemClick.Location = New System.Drawing.Point(1040, 303)
        Me.lbl_legItemClick.Name = "lbl_legItemClick"
        Me.lbl_legItemClick.Size = New System.Drawing.Size(323, 36)
        Me.lbl_legItemClick.TabIndex = 4
        Me.lbl_legItemClick.Text = "Click on the legend item to show/hide series" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) &
    "DoubleClick a table row to show detailed results"
        Me.lbl_legItemClick.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' lbl_msgAttention
        ' 
        Me.lbl_msgAttention.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lbl_msgAttention.AutoSize = True
        Me.lbl_msgAttention.BackColor = System.Drawing.Color.Transparent
        Me.lbl_msgAttention.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(128)), CInt(CByte(0)))
        Me.lbl_msgAttention.Location = New System.Drawing.Point(5, 275)
        Me.lbl_msgAttention.Name = "lbl_msgAttention"
        Me.lbl_msgAttention.Size = New System.Drawing.Size(347, 54)
        Me.lbl_msgAttention.TabIndex = 14
        Me.lbl_msgAttention.Text = "Attention: some errors and warnings have occured. " & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "Please ch" &
    "eck info column in the System table" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "Seasonal Results may be aff" &
    "ected by errors"
        ' 
        ' cmd_exportSeasResults
        ' 
        Me.cmd_exportSeasResults.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_exportSeasResults.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_exportSeasResults.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_exportSeasResults.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_exportSeasResults.FlatStyle = FlatStyle.Flat
        Me.cmd_exportSeasResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F, System.Drawing.FontStyle.Bold)
        Me.cmd_exportSeasResults.ForeColor = System.Drawing.Color.White
        Me.cmd_exportSeasResults.Location = New System.Drawing.Point(197, 7)
        Me.cmd_exportSeasResults.Name = "cmd_exportSeasResults"
        Me.cmd_exportSeasResults.Size = New System.Drawing.Size(174, 25)
        Me.cmd_exportSeasResults.TabIndex = 13
        Me.cmd_exportSeasResults.Text = "Export Seasonal Results"
        Me.cmd_exportSeasResults.UseVisualStyleBackColor = False
        ' 
        ' lbl_titleSeasRes
        ' 
        Me.lbl_titleSeasRes.AutoSize = True
        Me.lbl_titleSeasRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F, System.Drawing.FontStyle.Bold)
        Me.lbl_titleSeasRes.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_titleSeasRes.Location = New System.Drawing.Point(27, 18)
        Me.lbl_titleSeasRes.Name = "lbl_titleSeasRes"
        Me.lbl_titleSeasRes.Size = New System.Drawing.Size(140, 18)
        Me.lbl_titleSeasRes.TabIndex = 5
        Me.lbl_titleSeasRes.Text = "Seasonal Results"
        ' 
        ' tabSeasonalResults
        ' 
        Me.tabSeasonalResults.Anchor = CType(((AnchorStyles.Bottom Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        Me.tabSeasonalResults.Controls.Add(Me.TabSystem)
        Me.tabSeasonalResults.Controls.Add(Me.tabMT)
        Me.tabSeasonalResults.Controls.Add(Me.tabMT2)
        Me.tabSeasonalResults.Controls.Add(Me.tabLT)
        Me.tabSeasonalResults.Controls.Add(Me.tabEco)
        Me.tabSeasonalResults.Controls.Add(Me.tabEjector)
        Me.tabSeasonalResults.Controls.Add(Me.tabHE)
        Me.tabSeasonalResults.Controls.Add(Me.tabWps)
        Me.tabSeasonalResults.Location = New System.Drawing.Point(6, 325)
        Me.tabSeasonalResults.Name = "tabSeasonalResults"
        Me.tabSeasonalResults.SelectedIndex = 0
        Me.tabSeasonalResults.Size = New System.Drawing.Size(1315, 378)
        Me.tabSeasonalResults.TabIndex = 3
        ' 
        ' TabSystem
        ' 
        Me.TabSystem.Controls.Add(Me.tbl_Seasonal)
        Me.TabSystem.Location = New System.Drawing.Point(4, 27)
        Me.TabSystem.Name = "TabSystem"
        Me.TabSystem.Padding = New Padding(3)
        Me.TabSystem.Size = New System.Drawing.Size(1307, 347)
        Me.TabSystem.TabIndex = 0
        Me.TabSystem.Text = "System"
        Me.TabSystem.UseVisualStyleBackColor = True
        ' 
        ' tbl_Seasonal
        ' 
        Me.tbl_Seasonal.AllowUserToAddRows = False
        Me.tbl_Seasonal.AllowUserToDeleteRows = False
        Me.tbl_Seasonal.AllowUserToOrderColumns = True
        Me.tbl_Seasonal.AllowUserToResizeColumns = False
        Me.tbl_Seasonal.AllowUserToResizeRows = False
        Me.tbl_Seasonal.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        Me.tbl_Seasonal.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal.BorderStyle = BorderStyle.None
        Me.tbl_Seasonal.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle31.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = DataGridViewTriState.[True]
        Me.tbl_Seasonal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.tbl_Seasonal.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal.Columns.AddRange(New DataGridViewColumn() {Me.ora, Me.Tamb, Me.TgcCond, Me.Tcond, Me.Pgc, Me.Pmd, Me.Transcritical, Me.ECOStatus, Me.QMT, Me.QMTtarget, Me.MTLoadMatch, Me.QMT2, Me.QMT2target, Me.MT2LoadMatch, Me.EVA_aux, Me.QLT, Me.QLTtarget, Me.LTLoadMatch, Me.QAC, Me.QACTarget, Me.QACLoadMatch, Me.Pads, Me.COP, Me.COPsys, Me.QGC, Me.QHR1, Me.QHR1Target, Me.QHR1LoadMatch, Me.QHR2, Me.QHR2Target, Me.QHR2LoadMatch, Me.mTOT, Me.Info, Me.BilancioPP})
        DataGridViewCellStyle32.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0F)
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = DataGridViewTriState.[False]
        Me.tbl_Seasonal.DefaultCellStyle = DataGridViewCellStyle32
        Me.tbl_Seasonal.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal.Name = "tbl_Seasonal"
        Me.tbl_Seasonal.ReadOnly = True
        Me.tbl_Seasonal.RowHeadersVisible = False
        Me.tbl_Seasonal.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal.TabIndex = 0
        ' 
        ' ora
        ' 
        DataGridViewCellStyle33.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.ora.DefaultCellStyle = DataGridViewCellStyle33
        Me.ora.FillWeight = 24.17401F
        Me.ora.HeaderText = "#"
        Me.ora.Name = "ora"
        Me.ora.ReadOnly = True
        ' 
        ' Tamb
        ' 
        Me.Tamb.FillWeight = 33.84362F
        Me.Tamb.HeaderText = "Tamb" & Microsoft.VisualBasic.ChrW(13) & "[°C]"
        Me.Tamb.MinimumWidth = 8
        Me.Tamb.Name = "Tamb"
        Me.Tamb.ReadOnly = True
        ' 
        ' TgcCond
        ' 
        Me.TgcCond.FillWeight = 33.84362F
        Me.TgcCond.HeaderText = "TGCout [°C]"
        Me.TgcCond.MinimumWidth = 8
        Me.TgcCond.Name = "TgcCond"
        Me.TgcCond.ReadOnly = True
        ' 
        ' Tcond
        ' 
        Me.Tcond.FillWeight = 33.84362F
        Me.Tcond.HeaderText = "Tcond" & Microsoft.VisualBasic.ChrW(13) & "[°C]"
        Me.Tcond.MinimumWidth = 8
        Me.Tcond.Name = "Tcond"
        Me.Tcond.ReadOnly = True
        ' 
        ' Pgc
        ' 
        Me.Pgc.FillWeight = 29.00882F
        Me.Pgc.HeaderText = "Pgc" & Microsoft.VisualBasic.ChrW(13) & "[bar]"
        Me.Pgc.MinimumWidth = 7
        Me.Pgc.Name = "Pgc"
        Me.Pgc.ReadOnly = True
        ' 
        ' Pmd
        ' 
        Me.Pmd.FillWeight = 29.00882F
        Me.Pmd.HeaderText = "Pint" & Microsoft.VisualBasic.ChrW(13) & "[bar]"
        Me.Pmd.MinimumWidth = 6
        Me.Pmd.Name = "Pmd"
        Me.Pmd.ReadOnly = True
        ' 
        ' Transcritical
        ' 
        Me.Transcritical.HeaderText = "Transcritical"
        Me.Transcritical.Name = "Transcritical"
        Me.Transcritical.ReadOnly = True
        Me.Transcritical.Visible = False
        ' 
        ' ECOStatus
        ' 
        Me.ECOStatus.HeaderText = "ECO Status"
        Me.ECOStatus.Name = "ECOStatus"
        Me.ECOStatus.ReadOnly = True
        Me.ECOStatus.Visible = False
        ' 
        ' QMT
        ' 
        Me.QMT.FillWeight = 33.84362F
        Me.QMT.HeaderText = "QMT" & Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.QMT.MinimumWidth = 8
        Me.QMT.Name = "QMT"
        Me.QMT.ReadOnly = True
        ' 
        ' QMTtarget
        ' 
        Me.QMTtarget.HeaderText = "QMT target"
        Me.QMTtarget.Name = "QMTtarget"
        Me.QMTtarget.ReadOnly = True
        Me.QMTtarget.Visible = False
        ' 
        ' MTLoadMatch
        ' 
        Me.MTLoadMatch.FillWeight = 33.84362F
        Me.MTLoadMatch.HeaderText = "QMT Load Match" & Microsoft.VisualBasic.ChrW(13) & "[%]"
        Me.MTLoadMatch.MinimumWidth = 7
        Me.MTLoadMatch.Name = "MTLoadMatch"
        Me.MTLoadMatch.ReadOnly = True
        ' 
        ' QMT2
        ' 
        Me.QMT2.FillWeight = 35.0F
        Me.QMT2.HeaderText = "QMT2 [kW]"
        Me.QMT2.MinimumWidth = 8
        Me.QMT2.Name = "QMT2"
        Me.QMT2.ReadOnly = True
        ' 
        ' QMT2target
        ' 
        Me.QMT2target.HeaderText = "QMT2 target"
        Me.QMT2target.Name = "QMT2target"
        Me.QMT2target.ReadOnly = True
        Me.QMT2target.Visible = False
        ' 
        ' MT2LoadMatch
        ' 
        Me.MT2LoadMatch.FillWeight = 34.0F
        Me.MT2LoadMatch.HeaderText = "QMT2 Load Match [%]"
        Me.MT2LoadMatch.MinimumWidth = 7
        Me.MT2LoadMatch.Name = "MT2LoadMatch"
        Me.MT2LoadMatch.ReadOnly = True
    End Sub

#End Region

End Class
