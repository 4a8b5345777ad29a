Partial Public Class frm_Main
	Inherits System.Windows.Forms.Form
	
	
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart7()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
		Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
		Dim CustomLabel13 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim CustomLabel14 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim CustomLabel15 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim CustomLabel16 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
		Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
		Dim CustomLabel17 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim CustomLabel18 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim CustomLabel19 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim CustomLabel20 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
		Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
		ChartArea4.AxisX.Interval = 1000.0R
		ChartArea4.AxisX.MajorGrid.Enabled = False
		ChartArea4.AxisX.Maximum = 8760.0R
		ChartArea4.AxisX.Minimum = 0.0R
		ChartArea4.AxisX.Title = "Time [h]"
		CustomLabel13.ForeColor = System.Drawing.Color.Magenta
		CustomLabel13.FromPosition = 1000.0R
		CustomLabel13.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel13.LabelMark = System.Windows.Forms.DataVisualization.Charting.LabelMarkStyle.LineSideMark
		CustomLabel13.Text = "Jan"
		CustomLabel14.ForeColor = System.Drawing.Color.Black
		CustomLabel14.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel14.Text = "Feb"
		CustomLabel15.ForeColor = System.Drawing.Color.Black
		CustomLabel15.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel15.Text = "Mar"
		CustomLabel16.ForeColor = System.Drawing.Color.Black
		CustomLabel16.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel16.Text = "May"
		ChartArea4.AxisX2.CustomLabels.Add(CustomLabel13)
		ChartArea4.AxisX2.CustomLabels.Add(CustomLabel14)
		ChartArea4.AxisX2.CustomLabels.Add(CustomLabel15)
		ChartArea4.AxisX2.CustomLabels.Add(CustomLabel16)
		ChartArea4.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
		ChartArea4.AxisX2.LabelStyle.Interval = 0.0R
		ChartArea4.AxisX2.LabelStyle.IntervalOffset = 0.0R
		ChartArea4.AxisX2.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
		ChartArea4.AxisX2.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
		ChartArea4.AxisX2.MajorGrid.Enabled = False
		ChartArea4.AxisX2.MajorTickMark.Enabled = False
		ChartArea4.AxisX2.MajorTickMark.Interval = 0.0R
		ChartArea4.AxisX2.MajorTickMark.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Months
		ChartArea4.AxisY.MajorGrid.Enabled = False
		ChartArea4.AxisY.Title = "Power [kW]"
		ChartArea4.AxisY2.Crossing = Double.MinValue
		ChartArea4.AxisY2.Interval = 1.0R
		ChartArea4.AxisY2.MajorGrid.Enabled = False
		ChartArea4.AxisY2.Title = "COP [-]"
		ChartArea4.Name = "ChartArea1"
		Me.ResSeas_chart.ChartAreas.Add(ChartArea4)
		Legend4.Alignment = System.Drawing.StringAlignment.Center
		Legend4.Name = "Legend1"
		Me.ResSeas_chart.Legends.Add(Legend4)
		Me.ResSeas_chart.Location = New System.Drawing.Point(0, 0)
		Me.ResSeas_chart.Name = "ResSeas_chart"
		Me.ResSeas_chart.Size = New System.Drawing.Size(932, 287)
		Me.ResSeas_chart.TabIndex = 5
		Me.ResSeas_chart.Text = "Seasonal Results"
		'
		'tabPressSeasonal
		'
		Me.tabPressSeasonal.Controls.Add(Me.PressSeasChart)
		Me.tabPressSeasonal.Location = New System.Drawing.Point(4, 27)
		Me.tabPressSeasonal.Name = "tabPressSeasonal"
		Me.tabPressSeasonal.Padding = New System.Windows.Forms.Padding(3)
		Me.tabPressSeasonal.Size = New System.Drawing.Size(932, 285)
		Me.tabPressSeasonal.TabIndex = 1
		Me.tabPressSeasonal.Text = "Pressures"
		Me.tabPressSeasonal.UseVisualStyleBackColor = True
		'
		'PressSeasChart
		'
		Me.PressSeasChart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		ChartArea5.AxisX.Interval = 1000.0R
		ChartArea5.AxisX.MajorGrid.Enabled = False
		ChartArea5.AxisX.Maximum = 8760.0R
		ChartArea5.AxisX.Minimum = 0.0R
		ChartArea5.AxisX.Title = "Time [h]"
		CustomLabel17.ForeColor = System.Drawing.Color.Magenta
		CustomLabel17.FromPosition = 1000.0R
		CustomLabel17.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel17.LabelMark = System.Windows.Forms.DataVisualization.Charting.LabelMarkStyle.LineSideMark
		CustomLabel17.Text = "Jan"
		CustomLabel18.ForeColor = System.Drawing.Color.Black
		CustomLabel18.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel18.Text = "Feb"
		CustomLabel19.ForeColor = System.Drawing.Color.Black
		CustomLabel19.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel19.Text = "Mar"
		CustomLabel20.ForeColor = System.Drawing.Color.Black
		CustomLabel20.GridTicks = System.Windows.Forms.DataVisualization.Charting.GridTickTypes.TickMark
		CustomLabel20.Text = "May"
		ChartArea5.AxisX2.CustomLabels.Add(CustomLabel17)
		ChartArea5.AxisX2.CustomLabels.Add(CustomLabel18)
		ChartArea5.AxisX2.CustomLabels.Add(CustomLabel19)
		ChartArea5.AxisX2.CustomLabels.Add(CustomLabel20)
		ChartArea5.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
		ChartArea5.AxisX2.LabelStyle.Interval = 0.0R
		ChartArea5.AxisX2.LabelStyle.IntervalOffset = 0.0R
		ChartArea5.AxisX2.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
		ChartArea5.AxisX2.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
		ChartArea5.AxisX2.MajorGrid.Enabled = False
		ChartArea5.AxisX2.MajorTickMark.Enabled = False
		ChartArea5.AxisX2.MajorTickMark.Interval = 0.0R
		ChartArea5.AxisX2.MajorTickMark.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Months
		ChartArea5.AxisY.MajorGrid.Enabled = False
		ChartArea5.AxisY.Title = "Pressure [bar]"
		ChartArea5.AxisY2.Crossing = Double.MinValue
		ChartArea5.AxisY2.Interval = 1.0R
		ChartArea5.AxisY2.MajorGrid.Enabled = False
		ChartArea5.AxisY2.Title = "COP [-]"
		ChartArea5.Name = "ChartArea1"
		Me.PressSeasChart.ChartAreas.Add(ChartArea5)
		Legend5.Alignment = System.Drawing.StringAlignment.Center
		Legend5.Name = "Legend1"
		Me.PressSeasChart.Legends.Add(Legend5)
		Me.PressSeasChart.Location = New System.Drawing.Point(0, 0)
		Me.PressSeasChart.Name = "PressSeasChart"
		Me.PressSeasChart.Size = New System.Drawing.Size(932, 287)
		Me.PressSeasChart.TabIndex = 17
		Me.PressSeasChart.Text = "Seasonal Results"
		'
		'mMenu
		'
		Me.mMenu.BackColor = System.Drawing.Color.SteelBlue
		Me.mMenu.Dock = System.Windows.Forms.DockStyle.None
		Me.mMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.mMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFile, Me.mOptions, Me.mInternet, Me.mQsm})
		Me.mMenu.Location = New System.Drawing.Point(0, 0)
		Me.mMenu.Name = "mMenu"
		Me.mMenu.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
		Me.mMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
		Me.mMenu.Size = New System.Drawing.Size(221, 26)
		Me.mMenu.TabIndex = 39
		Me.mMenu.Text = "MenuStrip1"
		'
		'mFile
		'
		Me.mFile.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mOpen, Me.mSave, Me.mPrint, Me.mExit})
		Me.mFile.Name = "mFile"
		Me.mFile.Size = New System.Drawing.Size(44, 24)
		Me.mFile.Text = "File"
		'
		'mOpen
		'
		Me.mOpen.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mOpen.Name = "mOpen"
		Me.mOpen.Size = New System.Drawing.Size(120, 26)
		Me.mOpen.Text = "Open"
		'
		'mSave
		'
		Me.mSave.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mSave.Name = "mSave"
		Me.mSave.Size = New System.Drawing.Size(120, 26)
		Me.mSave.Text = "Save"
		'
		'mPrint
		'
		Me.mPrint.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mPrint.Name = "mPrint"
		Me.mPrint.Size = New System.Drawing.Size(120, 26)
		Me.mPrint.Text = "Print"
		'
		'mExit
		'
		Me.mExit.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mExit.Name = "mExit"
		Me.mExit.Size = New System.Drawing.Size(120, 26)
		Me.mExit.Text = "Exit"
		'
		'mOptions
		'
		Me.mOptions.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSettings, Me.mAppEnvelope, Me.mUnits})
		Me.mOptions.Name = "mOptions"
		Me.mOptions.Size = New System.Drawing.Size(73, 24)
		Me.mOptions.Text = "Options"
		'
		'mSettings
		'
		Me.mSettings.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mSettings.Name = "mSettings"
		Me.mSettings.Size = New System.Drawing.Size(226, 26)
		Me.mSettings.Text = "Settings"
		'
		'mAppEnvelope
		'
		Me.mAppEnvelope.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mAppEnvelope.Name = "mAppEnvelope"
		Me.mAppEnvelope.Size = New System.Drawing.Size(226, 26)
		Me.mAppEnvelope.Text = "Application Envelope"
		'
		'mUnits
		'
		Me.mUnits.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mUnits.Name = "mUnits"
		Me.mUnits.Size = New System.Drawing.Size(226, 26)
		Me.mUnits.Text = "Dimensional Units"
		'
		'mInternet
		'
		Me.mInternet.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mInternet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mInternet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mInt_1, Me.m_CheckUpdate})
		Me.mInternet.Name = "mInternet"
		Me.mInternet.Size = New System.Drawing.Size(72, 24)
		Me.mInternet.Text = "Internet"
		'
		'mInt_1
		'
		Me.mInt_1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mInt_1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mInt_1.Name = "mInt_1"
		Me.mInt_1.Size = New System.Drawing.Size(202, 26)
		Me.mInt_1.Text = "Welrevio Web Site"
		'
		'm_CheckUpdate
		'
		Me.m_CheckUpdate.BackColor = System.Drawing.Color.WhiteSmoke
		Me.m_CheckUpdate.Name = "m_CheckUpdate"
		Me.m_CheckUpdate.Size = New System.Drawing.Size(202, 26)
		Me.m_CheckUpdate.Text = "Check Update"
		Me.m_CheckUpdate.Visible = False
		'
		'mQsm
		'
		Me.mQsm.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mQsm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mQsm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mHelp, Me.mInfo})
		Me.mQsm.Name = "mQsm"
		Me.mQsm.Size = New System.Drawing.Size(28, 24)
		Me.mQsm.Text = "?"
		'
		'mHelp
		'
		Me.mHelp.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mHelp.Name = "mHelp"
		Me.mHelp.Size = New System.Drawing.Size(116, 26)
		Me.mHelp.Text = "Help"
		'
		'mInfo
		'
		Me.mInfo.BackColor = System.Drawing.Color.WhiteSmoke
		Me.mInfo.Name = "mInfo"
		Me.mInfo.Size = New System.Drawing.Size(116, 26)
		Me.mInfo.Text = "Info"
		'
		'lbl_form_title
		'
		Me.lbl_form_title.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbl_form_title.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbl_form_title.Location = New System.Drawing.Point(1066, 4)
		Me.lbl_form_title.Name = "lbl_form_title"
		Me.lbl_form_title.Size = New System.Drawing.Size(269, 19)
		Me.lbl_form_title.TabIndex = 40
		Me.lbl_form_title.Text = "Welrevio Selection Software - Carbon Dioxide"
		Me.lbl_form_title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'opt_Calc_1
		'
		Me.opt_Calc_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.opt_Calc_1.AutoSize = True
		Me.opt_Calc_1.BackColor = System.Drawing.Color.SteelBlue
		Me.opt_Calc_1.Checked = True
		Me.opt_Calc_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opt_Calc_1.ForeColor = System.Drawing.Color.White
		Me.opt_Calc_1.Location = New System.Drawing.Point(772, 1)
		Me.opt_Calc_1.Name = "opt_Calc_1"
		Me.opt_Calc_1.Size = New System.Drawing.Size(192, 29)
		Me.opt_Calc_1.TabIndex = 41
		Me.opt_Calc_1.TabStop = True
		Me.opt_Calc_1.Text = "Check Calculation"
		Me.ToolTip1.SetToolTip(Me.opt_Calc_1, "Input:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Configuration" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Compressors Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Number of Compressors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Outpu" & _
                "t:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Performance Data")
		Me.opt_Calc_1.UseVisualStyleBackColor = False
		'
		'opt_Calc_2
		'
		Me.opt_Calc_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.opt_Calc_2.AutoSize = True
		Me.opt_Calc_2.BackColor = System.Drawing.Color.SteelBlue
		Me.opt_Calc_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opt_Calc_2.ForeColor = System.Drawing.Color.White
		Me.opt_Calc_2.Location = New System.Drawing.Point(591, 1)
		Me.opt_Calc_2.Name = "opt_Calc_2"
		Me.opt_Calc_2.Size = New System.Drawing.Size(216, 29)
		Me.opt_Calc_2.TabIndex = 42
		Me.opt_Calc_2.Text = "Selection Calculation"
		Me.ToolTip1.SetToolTip(Me.opt_Calc_2, resources.GetString("opt_Calc_2.ToolTip"))
		Me.opt_Calc_2.UseVisualStyleBackColor = False
		'
		'opt_Calc_3
		'
		Me.opt_Calc_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.opt_Calc_3.AutoSize = True
		Me.opt_Calc_3.BackColor = System.Drawing.Color.SteelBlue
		Me.opt_Calc_3.ForeColor = System.Drawing.Color.White
		Me.opt_Calc_3.Location = New System.Drawing.Point(1052, 3)
		Me.opt_Calc_3.Name = "opt_Calc_3"
		Me.opt_Calc_3.Size = New System.Drawing.Size(119, 22)
		Me.opt_Calc_3.TabIndex = 43
		Me.opt_Calc_3.Text = "Dimensioning"
		Me.ToolTip1.SetToolTip(Me.opt_Calc_3, "Input:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Configuration" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Compressors Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Cooling Capacity Target" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Output:" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Best* Selection with 1 VS and n FS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*Selection with fewer FS compressors")
		Me.opt_Calc_3.UseVisualStyleBackColor = False
		Me.opt_Calc_3.Visible = False
		'
		'pbar
		'
		Me.pbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pbar.BackColor = System.Drawing.Color.Indigo
		Me.pbar.ForeColor = System.Drawing.Color.Purple
		Me.pbar.Location = New System.Drawing.Point(498, 5)
		Me.pbar.Name = "pbar"
		Me.pbar.Size = New System.Drawing.Size(120, 17)
		Me.pbar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.pbar.TabIndex = 44
		Me.pbar.Visible = False
		'
		'PrintDialog1
		'
		Me.PrintDialog1.UseEXDialog = True
		'
		'PrintPreviewDialog1
		'
		Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
		Me.PrintPreviewDialog1.Enabled = True
		Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
		Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
		Me.PrintPreviewDialog1.Visible = False
		'
		'opt_Calc_4
		'
		Me.opt_Calc_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.opt_Calc_4.AutoSize = True
		Me.opt_Calc_4.BackColor = System.Drawing.Color.SteelBlue
		Me.opt_Calc_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opt_Calc_4.ForeColor = System.Drawing.Color.White
		Me.opt_Calc_4.Location = New System.Drawing.Point(945, 1)
		Me.opt_Calc_4.Name = "opt_Calc_4"
		Me.opt_Calc_4.Size = New System.Drawing.Size(116, 29)
		Me.opt_Calc_4.TabIndex = 95
		Me.opt_Calc_4.Text = "Seasonal"
		Me.ToolTip1.SetToolTip(Me.opt_Calc_4, "Input:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Configuration" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Compressors Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Number of Compressors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Outpu" & _
                "t:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Performance Data")
		Me.opt_Calc_4.UseVisualStyleBackColor = False
		Me.opt_Calc_4.Visible = False
		'
		'lbl_Title
		'
		Me.lbl_Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbl_Title.BackColor = System.Drawing.Color.SteelBlue
		Me.lbl_Title.ForeColor = System.Drawing.Color.White
		Me.lbl_Title.Location = New System.Drawing.Point(0, 0)
		Me.lbl_Title.Name = "lbl_Title"
		Me.lbl_Title.Size = New System.Drawing.Size(1349, 26)
		Me.lbl_Title.TabIndex = 92
		Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_iter
		'
		Me.lbl_iter.AutoSize = True
		Me.lbl_iter.BackColor = System.Drawing.Color.Transparent
		Me.lbl_iter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lbl_iter.Location = New System.Drawing.Point(533, 6)
		Me.lbl_iter.Name = "lbl_iter"
		Me.lbl_iter.Size = New System.Drawing.Size(54, 18)
		Me.lbl_iter.TabIndex = 93
		Me.lbl_iter.Text = "100 %"
		Me.lbl_iter.Visible = False
		'
		'cmd_Seasonal
		'
		Me.cmd_Seasonal.BackColor = System.Drawing.SystemColors.HighlightText
		Me.cmd_Seasonal.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmd_Seasonal.FlatAppearance.BorderColor = System.Drawing.Color.White
		Me.cmd_Seasonal.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.GradientActiveCaption
		Me.cmd_Seasonal.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption
		Me.cmd_Seasonal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmd_Seasonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.cmd_Seasonal.ForeColor = System.Drawing.Color.Black
		Me.cmd_Seasonal.Location = New System.Drawing.Point(306, 1)
		Me.cmd_Seasonal.Margin = New System.Windows.Forms.Padding(0)
		Me.cmd_Seasonal.Name = "cmd_Seasonal"
		Me.cmd_Seasonal.Size = New System.Drawing.Size(156, 24)
		Me.cmd_Seasonal.TabIndex = 0
		Me.cmd_Seasonal.TabStop = False
		Me.cmd_Seasonal.Text = "Seasonal Calculation"
		Me.cmd_Seasonal.UseVisualStyleBackColor = False
		'
		'pBox_Seasonaldescription
		'
		Me.pBox_Seasonaldescription.BackColor = System.Drawing.Color.SteelBlue
		Me.pBox_Seasonaldescription.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
		Me.pBox_Seasonaldescription.ErrorImage = CType(resources.GetObject("pBox_Seasonaldescription.ErrorImage"), System.Drawing.Image)
		Me.pBox_Seasonaldescription.Image = CType(resources.GetObject("pBox_Seasonaldescription.Image"), System.Drawing.Image)
		Me.pBox_Seasonaldescription.InitialImage = CType(resources.GetObject("pBox_Seasonaldescription.InitialImage"), System.Drawing.Image)
		Me.pBox_Seasonaldescription.Location = New System.Drawing.Point(465, 2)
		Me.pBox_Seasonaldescription.Name = "pBox_Seasonaldescription"
		Me.pBox_Seasonaldescription.Size = New System.Drawing.Size(22, 22)
		Me.pBox_Seasonaldescription.TabIndex = 96
		Me.pBox_Seasonaldescription.TabStop = False
		'
		'frm_Main
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ClientSize = New System.Drawing.Size(1340, 768)
		Me.Controls.Add(Me.pBox_Seasonaldescription)
		Me.Controls.Add(Me.opt_Calc_4)
		Me.Controls.Add(Me.cmd_Seasonal)
		Me.Controls.Add(Me.lbl_iter)
		Me.Controls.Add(Me.pbar)
		Me.Controls.Add(Me.cmd_Calc)
		Me.Controls.Add(Me.opt_Calc_2)
		Me.Controls.Add(Me.opt_Calc_1)
		Me.Controls.Add(Me.lbl_form_title)
		Me.Controls.Add(Me.tabC)
		Me.Controls.Add(Me.mMenu)
		Me.Controls.Add(Me.lbl_Title)
		Me.Controls.Add(Me.opt_Calc_3)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MainMenuStrip = Me.mMenu
		Me.Name = "frm_Main"
		Me.Text = "Welrevio CO2"
		Me.gBox_1MT.ResumeLayout(False)
		Me.gBox_1MT.PerformLayout()
		CType(Me.pBox_info_1MT_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_M_IHEOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_VS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_VS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_Capa2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_Capa1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_step2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_step1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_Q, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_EvOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_t0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_F2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_F1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_FS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_1MT_FS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_pMD, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_THD, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_pMax, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_pHD, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_2MT.ResumeLayout(False)
		Me.gBox_2MT.PerformLayout()
		CType(Me.pBox_info_2MT_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_F1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_EvOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_t0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_F2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_VS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_VS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_FS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_FS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_2MT_Q, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_3MT.ResumeLayout(False)
		Me.gBox_3MT.PerformLayout()
		CType(Me.ud_3MT_Q, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_EvOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_t0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_F2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_F1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_VS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_VS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_FS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_3MT_FS1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_B.ResumeLayout(False)
		Me.gBox_B.PerformLayout()
		CType(Me.pBox_info_B_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_IHEOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_Q, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_DOT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_EvOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_t0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_F1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_VS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_VS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_FS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_FS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_B_F2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_E.ResumeLayout(False)
		Me.gBox_E.PerformLayout()
		CType(Me.ud_E_tambEcoON, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_VS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_VS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_Capa2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_Capa1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_step2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_step1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_IHEOH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_QAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_POH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_F2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_F1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_FS2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_E_FS1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_FgbOH, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabC.ResumeLayout(False)
		Me.tabInput.ResumeLayout(False)
		Me.tabInput.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.tab_Seasonal.ResumeLayout(False)
		Me.Tab_SeasCalc.ResumeLayout(False)
		Me.Tab_SeasCalc.PerformLayout()
		CType(Me.pBox_Seasonaldescription2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_P3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pBox_infoSeasonal, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Tab_seasInput.ResumeLayout(False)
		Me.tabMTInput.ResumeLayout(False)
		Me.tabMTInput.PerformLayout()
		CType(Me.pBox_infoLoadMT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_RefMT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_NomLoadAmbTempMT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadAmbTempMT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Ud_minLoadFractionMT, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabLTInput.ResumeLayout(False)
		Me.tabLTInput.PerformLayout()
		CType(Me.pBox_infoLoadLT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_NomLoadAmbTempLT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadAmbTempLT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Ud_minLoadFractionLT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_refLT, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabACInput.ResumeLayout(False)
		Me.tabACInput.PerformLayout()
		CType(Me.pBox_infoLoadAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minAmbTempONAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_tEvaAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_NomLoadAmbTempAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadAmbTempAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadFractionAC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_RefAC, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabHR1Input.ResumeLayout(False)
		Me.tabHR1Input.PerformLayout()
		CType(Me.pBox_infoLoadHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_maxAmbTempONHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_TinHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_NomLoadAmbTempHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadAmbTempHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadFractionHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_ToutHR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_Q1HR, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabHR2Input.ResumeLayout(False)
		Me.tabHR2Input.PerformLayout()
		CType(Me.pBox_infoLoadHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_maxAmbTempONHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_TinHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_NomLoadAmbTempHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadAmbTempHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadFractionHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_ToutHR2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_Q2HR, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabMT2Input.ResumeLayout(False)
		Me.tabMT2Input.PerformLayout()
		CType(Me.ud_minAmbTempONMT2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pBox_infoLoadMT2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_RefMT2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_NomLoadAmbTempMT2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_minLoadAmbTempMT2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Ud_minLoadFractionMT2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_TambStep, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_scCond, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_apGC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_apCond, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Tseas_chart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_T3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_T2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_T1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pBox_AppEnvelope, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_GCooler.ResumeLayout(False)
		Me.gBox_GCooler.PerformLayout()
		CType(Me.pBox_InfoEvaMT, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_FGas.ResumeLayout(False)
		Me.gBox_FGas.PerformLayout()
		CType(Me.ud_entrRatio, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ud_extLiqSC, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gBox_PSupply.ResumeLayout(False)
		CType(Me.pBox_System, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabSelection.ResumeLayout(False)
		Me.tabSelection.PerformLayout()
		CType(Me.tblSel1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabOutput.ResumeLayout(False)
		Me.tabOutput.PerformLayout()
		CType(Me.ph_Chart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tblHeatRecovery, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tblResult, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tblSystem, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tblCycle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tblInfo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabSeasResults.ResumeLayout(False)
		Me.tabSeasResults.PerformLayout()
		Me.tabSeasonalResults.ResumeLayout(False)
		Me.TabSystem.ResumeLayout(False)
		CType(Me.tbl_Seasonal, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabMT.ResumeLayout(False)
		CType(Me.tbl_Seasonal_MT, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabMT2.ResumeLayout(False)
		CType(Me.tbl_Seasonal_MT2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabLT.ResumeLayout(False)
		CType(Me.tbl_Seasonal_LT, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabEco.ResumeLayout(False)
		CType(Me.tbl_Seasonal_ECO, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabEjector.ResumeLayout(False)
		CType(Me.tbl_Seasonal_Ejector, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabHE.ResumeLayout(False)
		CType(Me.tbl_Seasonal_HE, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabWps.ResumeLayout(False)
		CType(Me.tbl_Seasonal_Wps, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tbl_seasYearResults, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabSeasonalCharts.ResumeLayout(False)
		Me.tabCapSeasonal.ResumeLayout(False)
		CType(Me.ResSeas_chart, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabPressSeasonal.ResumeLayout(False)
		CType(Me.PressSeasChart, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mMenu.ResumeLayout(False)
		Me.mMenu.PerformLayout()
		CType(Me.pBox_Seasonaldescription, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
