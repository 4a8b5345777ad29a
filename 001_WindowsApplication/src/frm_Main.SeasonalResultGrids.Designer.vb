Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim DataGridViewCellStyle121 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle122 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle123 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle124 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle125 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle126 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle127 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle128 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle129 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle130 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle131 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle132 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle133 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle134 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle135 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle136 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle137 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle138 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle139 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle140 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle141 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle142 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle143 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle144 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle145 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.EVA_aux.FillWeight = 33.84362!
        Me.EVA_aux.HeaderText = "Qaux" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.EVA_aux.MinimumWidth = 8
        Me.EVA_aux.Name = "EVA_aux"
        Me.EVA_aux.ReadOnly = True
        Me.QLT.FillWeight = 33.84362!
        Me.QLT.HeaderText = "QLT" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.QLT.MinimumWidth = 8
        Me.QLT.Name = "QLT"
        Me.QLT.ReadOnly = True
        Me.QLTtarget.HeaderText = "QLT Target"
        Me.QLTtarget.Name = "QLTtarget"
        Me.QLTtarget.ReadOnly = True
        Me.QLTtarget.Visible = False
        Me.LTLoadMatch.FillWeight = 33.84362!
        Me.LTLoadMatch.HeaderText = "QLT Load Match" & Global.Microsoft.VisualBasic.ChrW(13) & "[%]"
        Me.LTLoadMatch.MinimumWidth = 7
        Me.LTLoadMatch.Name = "LTLoadMatch"
        Me.LTLoadMatch.ReadOnly = True
        Me.QAC.FillWeight = 33.84362!
        Me.QAC.HeaderText = "QA/C" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.QAC.MinimumWidth = 8
        Me.QAC.Name = "QAC"
        Me.QAC.ReadOnly = True
        Me.QACTarget.HeaderText = "QA/C Target"
        Me.QACTarget.Name = "QACTarget"
        Me.QACTarget.ReadOnly = True
        Me.QACTarget.Visible = False
        Me.QACLoadMatch.FillWeight = 33.84362!
        Me.QACLoadMatch.HeaderText = "QA/C Load Match" & Global.Microsoft.VisualBasic.ChrW(13) & "[%]"
        Me.QACLoadMatch.MinimumWidth = 8
        Me.QACLoadMatch.Name = "QACLoadMatch"
        Me.QACLoadMatch.ReadOnly = True
        Me.Pads.FillWeight = 33.84362!
        Me.Pads.HeaderText = "Pads" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.Pads.MinimumWidth = 7
        Me.Pads.Name = "Pads"
        Me.Pads.ReadOnly = True
        Me.COP.FillWeight = 33.84362!
        Me.COP.HeaderText = "COP ref" & Global.Microsoft.VisualBasic.ChrW(13) & "[-]"
        Me.COP.MinimumWidth = 8
        Me.COP.Name = "COP"
        Me.COP.ReadOnly = True
        Me.COPsys.FillWeight = 33.84362!
        Me.COPsys.HeaderText = "COP system [-]"
        Me.COPsys.MinimumWidth = 8
        Me.COPsys.Name = "COPsys"
        Me.COPsys.ReadOnly = True
        Me.QGC.FillWeight = 33.84362!
        Me.QGC.HeaderText = "QGC" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.QGC.MinimumWidth = 8
        Me.QGC.Name = "QGC"
        Me.QGC.ReadOnly = True
        Me.QHR1.FillWeight = 33.84362!
        Me.QHR1.HeaderText = "QHR1" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.QHR1.MinimumWidth = 8
        Me.QHR1.Name = "QHR1"
        Me.QHR1.ReadOnly = True
        Me.QHR1Target.HeaderText = "QHR1 Target"
        Me.QHR1Target.Name = "QHR1Target"
        Me.QHR1Target.ReadOnly = True
        Me.QHR1Target.Visible = False
        Me.QHR1LoadMatch.FillWeight = 33.84362!
        Me.QHR1LoadMatch.HeaderText = "QHR1 Load Match" & Global.Microsoft.VisualBasic.ChrW(13) & "[%]"
        Me.QHR1LoadMatch.MinimumWidth = 8
        Me.QHR1LoadMatch.Name = "QHR1LoadMatch"
        Me.QHR1LoadMatch.ReadOnly = True
        Me.QHR2.FillWeight = 33.84362!
        Me.QHR2.HeaderText = "QHR2" & Global.Microsoft.VisualBasic.ChrW(13) & "[kW]"
        Me.QHR2.MinimumWidth = 8
        Me.QHR2.Name = "QHR2"
        Me.QHR2.ReadOnly = True
        Me.QHR2Target.HeaderText = "QHR2 Target"
        Me.QHR2Target.Name = "QHR2Target"
        Me.QHR2Target.ReadOnly = True
        Me.QHR2Target.Visible = False
        Me.QHR2LoadMatch.FillWeight = 33.84362!
        Me.QHR2LoadMatch.HeaderText = "QHR2 Load Match" & Global.Microsoft.VisualBasic.ChrW(13) & "[%]"
        Me.QHR2LoadMatch.MinimumWidth = 8
        Me.QHR2LoadMatch.Name = "QHR2LoadMatch"
        Me.QHR2LoadMatch.ReadOnly = True
        Me.mTOT.FillWeight = 33.84362!
        Me.mTOT.HeaderText = "mTOT" & Global.Microsoft.VisualBasic.ChrW(13) & "[kg/h]"
        Me.mTOT.MinimumWidth = 8
        Me.mTOT.Name = "mTOT"
        Me.mTOT.ReadOnly = True
        DataGridViewCellStyle121.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Info.DefaultCellStyle = DataGridViewCellStyle121
        Me.Info.FillWeight = 43.51323!
        Me.Info.HeaderText = "Info"
        Me.Info.MinimumWidth = 6
        Me.Info.Name = "Info"
        Me.Info.ReadOnly = True
        Me.BilancioPP.FillWeight = 58.01763!
        Me.BilancioPP.HeaderText = "BilancioPP [W]"
        Me.BilancioPP.MinimumWidth = 10
        Me.BilancioPP.Name = "BilancioPP"
        Me.BilancioPP.ReadOnly = True
        Me.BilancioPP.Visible = False
        '
        'tabMT
        '
        Me.tabMT.Controls.Add(Me.tbl_Seasonal_MT)
        Me.tabMT.Location = New System.Drawing.Point(4, 27)
        Me.tabMT.Name = "tabMT"
        Me.tabMT.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMT.Size = New System.Drawing.Size(1307, 347)
        Me.tabMT.TabIndex = 1
        Me.tabMT.Text = "MT Compressors"
        Me.tabMT.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_MT
        '
        Me.tbl_Seasonal_MT.AllowUserToAddRows = False
        Me.tbl_Seasonal_MT.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_MT.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_MT.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_MT.AllowUserToResizeRows = False
        Me.tbl_Seasonal_MT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_MT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_MT.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_MT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_MT.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle122.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle122.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle122.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle122.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle122.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle122.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle122.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_MT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle122
        Me.tbl_Seasonal_MT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_MT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MT_ora, Me.MT_Tamb, Me.MT_TGCTcond, Me.MT_Tcond, Me.MT_Pgc, Me.MT_Pmd, Me.MT_Transcritical, Me.MT_ECOStatus, Me.MT_QMT, Me.MT_Pads, Me.MT_COP, Me.MT_SHmix, Me.MT_TDisch, Me.MT_mMT, Me.MT_mFGB, Me.MT_nFS1, Me.MT_nCapa1, Me.MT_StepCapa1, Me.MT_nVS1, Me.MT_f1, Me.MT_nFS2, Me.MT_nCapa2, Me.MT_StepCapa2, Me.MT_nVS2, Me.MT_f2, Me.MT_Bilancio})
        DataGridViewCellStyle123.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle123.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle123.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle123.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle123.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle123.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle123.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_MT.DefaultCellStyle = DataGridViewCellStyle123
        Me.tbl_Seasonal_MT.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_MT.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_MT.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_MT.Name = "tbl_Seasonal_MT"
        Me.tbl_Seasonal_MT.ReadOnly = True
        Me.tbl_Seasonal_MT.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.tbl_Seasonal_MT.RowHeadersVisible = False
        Me.tbl_Seasonal_MT.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_MT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_MT.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_MT.TabIndex = 1
        '
        'MT_ora
        '
        DataGridViewCellStyle124.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MT_ora.DefaultCellStyle = DataGridViewCellStyle124
        Me.MT_ora.FillWeight = 25.12366!
        Me.MT_ora.HeaderText = "#"
        Me.MT_ora.Name = "MT_ora"
        Me.MT_ora.ReadOnly = True
        '
        'MT_Tamb
        '
        Me.MT_Tamb.FillWeight = 39.8385!
        Me.MT_Tamb.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT_Tamb.Name = "MT_Tamb"
        Me.MT_Tamb.ReadOnly = True
        '
        'MT_TGCTcond
        '
        Me.MT_TGCTcond.FillWeight = 50.24732!
        Me.MT_TGCTcond.HeaderText = "TGCout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT_TGCTcond.Name = "MT_TGCTcond"
        Me.MT_TGCTcond.ReadOnly = True
        '
        'MT_Tcond
        '
        Me.MT_Tcond.FillWeight = 45.3487!
        Me.MT_Tcond.HeaderText = "Tcond [°C]"
        Me.MT_Tcond.Name = "MT_Tcond"
        Me.MT_Tcond.ReadOnly = True
        '
        'MT_Pgc
        '
        Me.MT_Pgc.FillWeight = 39.8385!
        Me.MT_Pgc.HeaderText = "Pgc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.MT_Pgc.Name = "MT_Pgc"
        Me.MT_Pgc.ReadOnly = True
        '
        'MT_Pmd
        '
        Me.MT_Pmd.FillWeight = 39.8385!
        Me.MT_Pmd.HeaderText = "Pint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.MT_Pmd.Name = "MT_Pmd"
        Me.MT_Pmd.ReadOnly = True
        '
        'MT_Transcritical
        '
        Me.MT_Transcritical.FillWeight = 47.34842!
        Me.MT_Transcritical.HeaderText = "Transcritical"
        Me.MT_Transcritical.Name = "MT_Transcritical"
        Me.MT_Transcritical.ReadOnly = True
        Me.MT_Transcritical.Visible = False
        '
        'MT_ECOStatus
        '
        Me.MT_ECOStatus.FillWeight = 52.08326!
        Me.MT_ECOStatus.HeaderText = "ECO Status"
        Me.MT_ECOStatus.Name = "MT_ECOStatus"
        Me.MT_ECOStatus.ReadOnly = True
        Me.MT_ECOStatus.Visible = False
        '
        'MT_QMT
        '
        Me.MT_QMT.FillWeight = 39.8385!
        Me.MT_QMT.HeaderText = "QMT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.MT_QMT.Name = "MT_QMT"
        Me.MT_QMT.ReadOnly = True
        '
        'MT_Pads
        '
        Me.MT_Pads.FillWeight = 39.8385!
        Me.MT_Pads.HeaderText = "Pads" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.MT_Pads.Name = "MT_Pads"
        Me.MT_Pads.ReadOnly = True
        '
        'MT_COP
        '
        Me.MT_COP.FillWeight = 39.8385!
        Me.MT_COP.HeaderText = "COP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MT [-]"
        Me.MT_COP.Name = "MT_COP"
        Me.MT_COP.ReadOnly = True
        '
        'MT_SHmix
        '
        Me.MT_SHmix.FillWeight = 50.24732!
        Me.MT_SHmix.HeaderText = "SHsuction [K]"
        Me.MT_SHmix.Name = "MT_SHmix"
        Me.MT_SHmix.ReadOnly = True
        '
        'MT_TDisch
        '
        Me.MT_TDisch.FillWeight = 39.8385!
        Me.MT_TDisch.HeaderText = "Tdischarge" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT_TDisch.Name = "MT_TDisch"
        Me.MT_TDisch.ReadOnly = True
        '
        'MT_mMT
        '
        Me.MT_mMT.FillWeight = 50.24732!
        Me.MT_mMT.HeaderText = "mMT [kg/h]"
        Me.MT_mMT.Name = "MT_mMT"
        Me.MT_mMT.ReadOnly = True
        '
        'MT_mFGB
        '
        Me.MT_mFGB.FillWeight = 50.24732!
        Me.MT_mFGB.HeaderText = "mFGB [kg/h]"
        Me.MT_mFGB.Name = "MT_mFGB"
        Me.MT_mFGB.ReadOnly = True
        '
        'MT_nFS1
        '
        Me.MT_nFS1.FillWeight = 26.47433!
        Me.MT_nFS1.HeaderText = "nFS1"
        Me.MT_nFS1.Name = "MT_nFS1"
        Me.MT_nFS1.ReadOnly = True
        '
        'MT_nCapa1
        '
        Me.MT_nCapa1.FillWeight = 66.18583!
        Me.MT_nCapa1.HeaderText = "nCapaflex1"
        Me.MT_nCapa1.Name = "MT_nCapa1"
        Me.MT_nCapa1.ReadOnly = True
        Me.MT_nCapa1.Visible = False
        '
        'MT_StepCapa1
        '
        Me.MT_StepCapa1.FillWeight = 42.449!
        Me.MT_StepCapa1.HeaderText = "Step Capaflex1"
        Me.MT_StepCapa1.Name = "MT_StepCapa1"
        Me.MT_StepCapa1.ReadOnly = True
        Me.MT_StepCapa1.Visible = False
        '
        'MT_nVS1
        '
        Me.MT_nVS1.FillWeight = 26.47433!
        Me.MT_nVS1.HeaderText = "nVS1"
        Me.MT_nVS1.Name = "MT_nVS1"
        Me.MT_nVS1.ReadOnly = True
        '
        'MT_f1
        '
        Me.MT_f1.FillWeight = 26.47433!
        Me.MT_f1.HeaderText = "f1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.MT_f1.Name = "MT_f1"
        Me.MT_f1.ReadOnly = True
        '
        'MT_nFS2
        '
        Me.MT_nFS2.FillWeight = 26.47433!
        Me.MT_nFS2.HeaderText = "nFS2"
        Me.MT_nFS2.Name = "MT_nFS2"
        Me.MT_nFS2.ReadOnly = True
        '
        'MT_nCapa2
        '
        Me.MT_nCapa2.FillWeight = 66.18583!
        Me.MT_nCapa2.HeaderText = "nCapaflex2"
        Me.MT_nCapa2.Name = "MT_nCapa2"
        Me.MT_nCapa2.ReadOnly = True
        Me.MT_nCapa2.Visible = False
        '
        'MT_StepCapa2
        '
        Me.MT_StepCapa2.FillWeight = 42.449!
        Me.MT_StepCapa2.HeaderText = "Step Capaflex2"
        Me.MT_StepCapa2.Name = "MT_StepCapa2"
        Me.MT_StepCapa2.ReadOnly = True
        Me.MT_StepCapa2.Visible = False
        '
        'MT_nVS2
        '
        Me.MT_nVS2.FillWeight = 26.47433!
        Me.MT_nVS2.HeaderText = "nVS2"
        Me.MT_nVS2.Name = "MT_nVS2"
        Me.MT_nVS2.ReadOnly = True
        '
        'MT_f2
        '
        Me.MT_f2.FillWeight = 26.47433!
        Me.MT_f2.HeaderText = "f2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.MT_f2.Name = "MT_f2"
        Me.MT_f2.ReadOnly = True
        '
        'MT_Bilancio
        '
        Me.MT_Bilancio.FillWeight = 66.18583!
        Me.MT_Bilancio.HeaderText = "Bilancio Asp" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[J/kg]"
        Me.MT_Bilancio.Name = "MT_Bilancio"
        Me.MT_Bilancio.ReadOnly = True
        Me.MT_Bilancio.Visible = False
        '
        'tabMT2
        '
        Me.tabMT2.Controls.Add(Me.tbl_Seasonal_MT2)
        Me.tabMT2.Location = New System.Drawing.Point(4, 27)
        Me.tabMT2.Name = "tabMT2"
        Me.tabMT2.Size = New System.Drawing.Size(1307, 347)
        Me.tabMT2.TabIndex = 7
        Me.tabMT2.Text = "MT2 Compressors"
        Me.tabMT2.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_MT2
        '
        Me.tbl_Seasonal_MT2.AllowUserToAddRows = False
        Me.tbl_Seasonal_MT2.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_MT2.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_MT2.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_MT2.AllowUserToResizeRows = False
        Me.tbl_Seasonal_MT2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_MT2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_MT2.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_MT2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_MT2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle125.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle125.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle125.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle125.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle125.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle125.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_MT2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle125
        Me.tbl_Seasonal_MT2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_MT2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MT2_ora, Me.MT2_Tamb, Me.MT2_TGCTcond, Me.MT2_Tcond, Me.MT2_Pgc, Me.MT2_Pmd, Me.MT2_QLT, Me.MT2_Pads, Me.MT2_COP, Me.MT2_SHsuction, Me.MT2_TDisch, Me.MT2_mMT2, Me.MT2_nFS1, Me.MT2_nVS1, Me.MT2_f1, Me.MT2_nFS2, Me.MT2_nVS2, Me.MT2_f2})
        DataGridViewCellStyle126.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle126.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle126.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle126.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle126.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle126.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle126.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_MT2.DefaultCellStyle = DataGridViewCellStyle126
        Me.tbl_Seasonal_MT2.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_MT2.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_MT2.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_MT2.Name = "tbl_Seasonal_MT2"
        Me.tbl_Seasonal_MT2.ReadOnly = True
        Me.tbl_Seasonal_MT2.RowHeadersVisible = False
        Me.tbl_Seasonal_MT2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_MT2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_MT2.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_MT2.TabIndex = 3
        '
        'MT2_ora
        '
        DataGridViewCellStyle127.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MT2_ora.DefaultCellStyle = DataGridViewCellStyle127
        Me.MT2_ora.FillWeight = 50.0!
        Me.MT2_ora.HeaderText = "#"
        Me.MT2_ora.Name = "MT2_ora"
        Me.MT2_ora.ReadOnly = True
        '
        'MT2_Tamb
        '
        Me.MT2_Tamb.FillWeight = 79.28482!
        Me.MT2_Tamb.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT2_Tamb.Name = "MT2_Tamb"
        Me.MT2_Tamb.ReadOnly = True
        '
        'MT2_TGCTcond
        '
        Me.MT2_TGCTcond.HeaderText = "TGCout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT2_TGCTcond.Name = "MT2_TGCTcond"
        Me.MT2_TGCTcond.ReadOnly = True
        '
        'MT2_Tcond
        '
        Me.MT2_Tcond.HeaderText = "Tcond" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT2_Tcond.Name = "MT2_Tcond"
        Me.MT2_Tcond.ReadOnly = True
        '
        'MT2_Pgc
        '
        Me.MT2_Pgc.FillWeight = 79.28482!
        Me.MT2_Pgc.HeaderText = "Pgc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.MT2_Pgc.Name = "MT2_Pgc"
        Me.MT2_Pgc.ReadOnly = True
        '
        'MT2_Pmd
        '
        Me.MT2_Pmd.FillWeight = 79.28482!
        Me.MT2_Pmd.HeaderText = "Pint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.MT2_Pmd.Name = "MT2_Pmd"
        Me.MT2_Pmd.ReadOnly = True
        '
        'MT2_QLT
        '
        Me.MT2_QLT.FillWeight = 79.28482!
        Me.MT2_QLT.HeaderText = "QMT2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.MT2_QLT.Name = "MT2_QLT"
        Me.MT2_QLT.ReadOnly = True
        '
        'MT2_Pads
        '
        Me.MT2_Pads.FillWeight = 79.28482!
        Me.MT2_Pads.HeaderText = "Pads" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.MT2_Pads.Name = "MT2_Pads"
        Me.MT2_Pads.ReadOnly = True
        '
        'MT2_COP
        '
        Me.MT2_COP.FillWeight = 79.28482!
        Me.MT2_COP.HeaderText = "COP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LT [-]"
        Me.MT2_COP.Name = "MT2_COP"
        Me.MT2_COP.ReadOnly = True
        '
        'MT2_SHsuction
        '
        Me.MT2_SHsuction.HeaderText = "SHsuction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[K]"
        Me.MT2_SHsuction.Name = "MT2_SHsuction"
        Me.MT2_SHsuction.ReadOnly = True
        '
        'MT2_TDisch
        '
        Me.MT2_TDisch.FillWeight = 79.28482!
        Me.MT2_TDisch.HeaderText = "Tdischarge" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.MT2_TDisch.Name = "MT2_TDisch"
        Me.MT2_TDisch.ReadOnly = True
        '
        'MT2_mMT2
        '
        Me.MT2_mMT2.HeaderText = "mMT2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.MT2_mMT2.Name = "MT2_mMT2"
        Me.MT2_mMT2.ReadOnly = True
        '
        'MT2_nFS1
        '
        Me.MT2_nFS1.FillWeight = 40.0!
        Me.MT2_nFS1.HeaderText = "nFS1"
        Me.MT2_nFS1.Name = "MT2_nFS1"
        Me.MT2_nFS1.ReadOnly = True
        '
        'MT2_nVS1
        '
        Me.MT2_nVS1.FillWeight = 40.0!
        Me.MT2_nVS1.HeaderText = "nVS1"
        Me.MT2_nVS1.Name = "MT2_nVS1"
        Me.MT2_nVS1.ReadOnly = True
        '
        'MT2_f1
        '
        Me.MT2_f1.FillWeight = 40.0!
        Me.MT2_f1.HeaderText = "f1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.MT2_f1.Name = "MT2_f1"
        Me.MT2_f1.ReadOnly = True
        '
        'MT2_nFS2
        '
        Me.MT2_nFS2.FillWeight = 40.0!
        Me.MT2_nFS2.HeaderText = "nFS2"
        Me.MT2_nFS2.Name = "MT2_nFS2"
        Me.MT2_nFS2.ReadOnly = True
        '
        'MT2_nVS2
        '
        Me.MT2_nVS2.FillWeight = 40.0!
        Me.MT2_nVS2.HeaderText = "nVS2"
        Me.MT2_nVS2.Name = "MT2_nVS2"
        Me.MT2_nVS2.ReadOnly = True
        '
        'MT2_f2
        '
        Me.MT2_f2.FillWeight = 40.0!
        Me.MT2_f2.HeaderText = "f2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.MT2_f2.Name = "MT2_f2"
        Me.MT2_f2.ReadOnly = True
        '
        'tabLT
        '
        Me.tabLT.Controls.Add(Me.tbl_Seasonal_LT)
        Me.tabLT.Location = New System.Drawing.Point(4, 27)
        Me.tabLT.Name = "tabLT"
        Me.tabLT.Size = New System.Drawing.Size(1307, 347)
        Me.tabLT.TabIndex = 2
        Me.tabLT.Text = "LT Compressors"
        Me.tabLT.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_LT
        '
        Me.tbl_Seasonal_LT.AllowUserToAddRows = False
        Me.tbl_Seasonal_LT.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_LT.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_LT.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_LT.AllowUserToResizeRows = False
        Me.tbl_Seasonal_LT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_LT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_LT.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_LT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_LT.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle128.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle128.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle128.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle128.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle128.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle128.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle128.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_LT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle128
        Me.tbl_Seasonal_LT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_LT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LT_ora, Me.LT_Tamb, Me.LT_TGCTcond, Me.LT_Tcond, Me.LT_Pgc, Me.LT_Pmd, Me.LT_QLT, Me.LT_Pads, Me.LT_COP, Me.LT_SHsuction, Me.LT_TDisch, Me.LT_mLT, Me.LT_nFS1, Me.LT_nVS1, Me.LT_f1, Me.LT_nFS2, Me.LT_nVS2, Me.LT_f2})
        DataGridViewCellStyle129.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle129.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle129.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle129.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle129.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle129.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle129.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_LT.DefaultCellStyle = DataGridViewCellStyle129
        Me.tbl_Seasonal_LT.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_LT.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_LT.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_LT.Name = "tbl_Seasonal_LT"
        Me.tbl_Seasonal_LT.ReadOnly = True
        Me.tbl_Seasonal_LT.RowHeadersVisible = False
        Me.tbl_Seasonal_LT.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_LT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_LT.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_LT.TabIndex = 2
        '
        'LT_ora
        '
        DataGridViewCellStyle130.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LT_ora.DefaultCellStyle = DataGridViewCellStyle130
        Me.LT_ora.FillWeight = 50.0!
        Me.LT_ora.HeaderText = "#"
        Me.LT_ora.Name = "LT_ora"
        Me.LT_ora.ReadOnly = True
        '
        'LT_Tamb
        '
        Me.LT_Tamb.FillWeight = 79.28482!
        Me.LT_Tamb.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.LT_Tamb.Name = "LT_Tamb"
        Me.LT_Tamb.ReadOnly = True
        '
        'LT_TGCTcond
        '
        Me.LT_TGCTcond.HeaderText = "TGCout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.LT_TGCTcond.Name = "LT_TGCTcond"
        Me.LT_TGCTcond.ReadOnly = True
        '
        'LT_Tcond
        '
        Me.LT_Tcond.HeaderText = "Tcond" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.LT_Tcond.Name = "LT_Tcond"
        Me.LT_Tcond.ReadOnly = True
        '
        'LT_Pgc
        '
        Me.LT_Pgc.FillWeight = 79.28482!
        Me.LT_Pgc.HeaderText = "Pgc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.LT_Pgc.Name = "LT_Pgc"
        Me.LT_Pgc.ReadOnly = True
        '
        'LT_Pmd
        '
        Me.LT_Pmd.FillWeight = 79.28482!
        Me.LT_Pmd.HeaderText = "Pint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.LT_Pmd.Name = "LT_Pmd"
        Me.LT_Pmd.ReadOnly = True
        '
        'LT_QLT
        '
        Me.LT_QLT.FillWeight = 79.28482!
        Me.LT_QLT.HeaderText = "QLT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.LT_QLT.Name = "LT_QLT"
        Me.LT_QLT.ReadOnly = True
        '
        'LT_Pads
        '
        Me.LT_Pads.FillWeight = 79.28482!
        Me.LT_Pads.HeaderText = "Pads" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.LT_Pads.Name = "LT_Pads"
        Me.LT_Pads.ReadOnly = True
        '
        'LT_COP
        '
        Me.LT_COP.FillWeight = 79.28482!
        Me.LT_COP.HeaderText = "COP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LT [-]"
        Me.LT_COP.Name = "LT_COP"
        Me.LT_COP.ReadOnly = True
        '
        'LT_SHsuction
        '
        Me.LT_SHsuction.HeaderText = "SHsuction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[K]"
        Me.LT_SHsuction.Name = "LT_SHsuction"
        Me.LT_SHsuction.ReadOnly = True
        '
        'LT_TDisch
        '
        Me.LT_TDisch.FillWeight = 79.28482!
        Me.LT_TDisch.HeaderText = "Tdischarge" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.LT_TDisch.Name = "LT_TDisch"
        Me.LT_TDisch.ReadOnly = True
        '
        'LT_mLT
        '
        Me.LT_mLT.HeaderText = "mLT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.LT_mLT.Name = "LT_mLT"
        Me.LT_mLT.ReadOnly = True
        '
        'LT_nFS1
        '
        Me.LT_nFS1.FillWeight = 40.0!
        Me.LT_nFS1.HeaderText = "nFS1"
        Me.LT_nFS1.Name = "LT_nFS1"
        Me.LT_nFS1.ReadOnly = True
        '
        'LT_nVS1
        '
        Me.LT_nVS1.FillWeight = 40.0!
        Me.LT_nVS1.HeaderText = "nVS1"
        Me.LT_nVS1.Name = "LT_nVS1"
        Me.LT_nVS1.ReadOnly = True
        '
        'LT_f1
        '
        Me.LT_f1.FillWeight = 40.0!
        Me.LT_f1.HeaderText = "f1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.LT_f1.Name = "LT_f1"
        Me.LT_f1.ReadOnly = True
        '
        'LT_nFS2
        '
        Me.LT_nFS2.FillWeight = 40.0!
        Me.LT_nFS2.HeaderText = "nFS2"
        Me.LT_nFS2.Name = "LT_nFS2"
        Me.LT_nFS2.ReadOnly = True
        '
        'LT_nVS2
        '
        Me.LT_nVS2.FillWeight = 40.0!
        Me.LT_nVS2.HeaderText = "nVS2"
        Me.LT_nVS2.Name = "LT_nVS2"
        Me.LT_nVS2.ReadOnly = True
        '
        'LT_f2
        '
        Me.LT_f2.FillWeight = 40.0!
        Me.LT_f2.HeaderText = "f2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.LT_f2.Name = "LT_f2"
        Me.LT_f2.ReadOnly = True
        '
        'tabEco
        '
        Me.tabEco.Controls.Add(Me.tbl_Seasonal_ECO)
        Me.tabEco.Location = New System.Drawing.Point(4, 27)
        Me.tabEco.Name = "tabEco"
        Me.tabEco.Size = New System.Drawing.Size(1307, 347)
        Me.tabEco.TabIndex = 3
        Me.tabEco.Text = "ECO Compressors"
        Me.tabEco.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_ECO
        '
        Me.tbl_Seasonal_ECO.AllowUserToAddRows = False
        Me.tbl_Seasonal_ECO.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_ECO.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_ECO.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_ECO.AllowUserToResizeRows = False
        Me.tbl_Seasonal_ECO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_ECO.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_ECO.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_ECO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_ECO.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle131.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle131.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle131.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle131.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle131.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle131.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle131.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_ECO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle131
        Me.tbl_Seasonal_ECO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_ECO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ECO_ora, Me.ECO_Tamb, Me.ECO_TGCTcond, Me.ECO_Tcond, Me.ECO_Pgc, Me.ECO_Pmd, Me.ECO_Transcritical, Me.ECO_ECOStatus, Me.ECO_QAC, Me.ECO_Pads, Me.ECO_SHsuction, Me.ECO_TDisch, Me.ECO_mECO, Me.ECO_mFGB, Me.ECO_nFS1, Me.ECO_nCapa1, Me.ECO_StepCapa1, Me.ECO_nVS1, Me.ECO_f1, Me.ECO_nFS2, Me.ECO_nCapa2, Me.ECO_StepCapa2, Me.ECO_nVS2, Me.ECO_f2})
        DataGridViewCellStyle132.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle132.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle132.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle132.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle132.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle132.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle132.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_ECO.DefaultCellStyle = DataGridViewCellStyle132
        Me.tbl_Seasonal_ECO.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_ECO.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_ECO.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_ECO.Name = "tbl_Seasonal_ECO"
        Me.tbl_Seasonal_ECO.ReadOnly = True
        Me.tbl_Seasonal_ECO.RowHeadersVisible = False
        Me.tbl_Seasonal_ECO.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_ECO.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_ECO.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_ECO.TabIndex = 2
        '
        'ECO_ora
        '
        DataGridViewCellStyle133.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ECO_ora.DefaultCellStyle = DataGridViewCellStyle133
        Me.ECO_ora.FillWeight = 50.0!
        Me.ECO_ora.HeaderText = "#"
        Me.ECO_ora.Name = "ECO_ora"
        Me.ECO_ora.ReadOnly = True
        '
        'ECO_Tamb
        '
        Me.ECO_Tamb.FillWeight = 79.28482!
        Me.ECO_Tamb.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.ECO_Tamb.Name = "ECO_Tamb"
        Me.ECO_Tamb.ReadOnly = True
        '
        'ECO_TGCTcond
        '
        Me.ECO_TGCTcond.HeaderText = "TGCout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.ECO_TGCTcond.Name = "ECO_TGCTcond"
        Me.ECO_TGCTcond.ReadOnly = True
        '
        'ECO_Tcond
        '
        Me.ECO_Tcond.HeaderText = "Tcond" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.ECO_Tcond.Name = "ECO_Tcond"
        Me.ECO_Tcond.ReadOnly = True
        '
        'ECO_Pgc
        '
        Me.ECO_Pgc.FillWeight = 79.28482!
        Me.ECO_Pgc.HeaderText = "Pgc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.ECO_Pgc.Name = "ECO_Pgc"
        Me.ECO_Pgc.ReadOnly = True
        '
        'ECO_Pmd
        '
        Me.ECO_Pmd.FillWeight = 79.28482!
        Me.ECO_Pmd.HeaderText = "Pint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.ECO_Pmd.Name = "ECO_Pmd"
        Me.ECO_Pmd.ReadOnly = True
        '
        'ECO_Transcritical
        '
        Me.ECO_Transcritical.HeaderText = "Transcritical"
        Me.ECO_Transcritical.Name = "ECO_Transcritical"
        Me.ECO_Transcritical.ReadOnly = True
        Me.ECO_Transcritical.Visible = False
        '
        'ECO_ECOStatus
        '
        Me.ECO_ECOStatus.FillWeight = 110.0!
        Me.ECO_ECOStatus.HeaderText = "ECO Status"
        Me.ECO_ECOStatus.Name = "ECO_ECOStatus"
        Me.ECO_ECOStatus.ReadOnly = True
        Me.ECO_ECOStatus.Visible = False
        '
        'ECO_QAC
        '
        Me.ECO_QAC.FillWeight = 79.28482!
        Me.ECO_QAC.HeaderText = "QA/C" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.ECO_QAC.Name = "ECO_QAC"
        Me.ECO_QAC.ReadOnly = True
        Me.ECO_QAC.Visible = False
        '
        'ECO_Pads
        '
        Me.ECO_Pads.FillWeight = 79.28482!
        Me.ECO_Pads.HeaderText = "Pads" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.ECO_Pads.Name = "ECO_Pads"
        Me.ECO_Pads.ReadOnly = True
        '
        'ECO_SHsuction
        '
        Me.ECO_SHsuction.HeaderText = "SHsuction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[K]"
        Me.ECO_SHsuction.Name = "ECO_SHsuction"
        Me.ECO_SHsuction.ReadOnly = True
        '
        'ECO_TDisch
        '
        Me.ECO_TDisch.FillWeight = 79.28482!
        Me.ECO_TDisch.HeaderText = "Tdischarge" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.ECO_TDisch.Name = "ECO_TDisch"
        Me.ECO_TDisch.ReadOnly = True
        '
        'ECO_mECO
        '
        Me.ECO_mECO.HeaderText = "mECO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.ECO_mECO.Name = "ECO_mECO"
        Me.ECO_mECO.ReadOnly = True
        '
        'ECO_mFGB
        '
        Me.ECO_mFGB.HeaderText = "mFGB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.ECO_mFGB.Name = "ECO_mFGB"
        Me.ECO_mFGB.ReadOnly = True
        '
        'ECO_nFS1
        '
        Me.ECO_nFS1.FillWeight = 40.0!
        Me.ECO_nFS1.HeaderText = "nFS1"
        Me.ECO_nFS1.Name = "ECO_nFS1"
        Me.ECO_nFS1.ReadOnly = True
        '
        'ECO_nCapa1
        '
        Me.ECO_nCapa1.FillWeight = 40.0!
        Me.ECO_nCapa1.HeaderText = "nCapa1"
        Me.ECO_nCapa1.Name = "ECO_nCapa1"
        Me.ECO_nCapa1.ReadOnly = True
        Me.ECO_nCapa1.Visible = False
        '
        'ECO_StepCapa1
        '
        Me.ECO_StepCapa1.HeaderText = "Step Capaflex1"
        Me.ECO_StepCapa1.Name = "ECO_StepCapa1"
        Me.ECO_StepCapa1.ReadOnly = True
        Me.ECO_StepCapa1.Visible = False
        '
        'ECO_nVS1
        '
        Me.ECO_nVS1.FillWeight = 40.0!
        Me.ECO_nVS1.HeaderText = "nVS1"
        Me.ECO_nVS1.Name = "ECO_nVS1"
        Me.ECO_nVS1.ReadOnly = True
        '
        'ECO_f1
        '
        Me.ECO_f1.FillWeight = 40.0!
        Me.ECO_f1.HeaderText = "f1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.ECO_f1.Name = "ECO_f1"
        Me.ECO_f1.ReadOnly = True
        '
        'ECO_nFS2
        '
        Me.ECO_nFS2.FillWeight = 40.0!
        Me.ECO_nFS2.HeaderText = "nFS2"
        Me.ECO_nFS2.Name = "ECO_nFS2"
        Me.ECO_nFS2.ReadOnly = True
        '
        'ECO_nCapa2
        '
        Me.ECO_nCapa2.FillWeight = 40.0!
        Me.ECO_nCapa2.HeaderText = "nCapa2"
        Me.ECO_nCapa2.Name = "ECO_nCapa2"
        Me.ECO_nCapa2.ReadOnly = True
        Me.ECO_nCapa2.Visible = False
        '
        'ECO_StepCapa2
        '
        Me.ECO_StepCapa2.HeaderText = "Step Capaflex2"
        Me.ECO_StepCapa2.Name = "ECO_StepCapa2"
        Me.ECO_StepCapa2.ReadOnly = True
        Me.ECO_StepCapa2.Visible = False
        '
        'ECO_nVS2
        '
        Me.ECO_nVS2.FillWeight = 40.0!
        Me.ECO_nVS2.HeaderText = "nVS2"
        Me.ECO_nVS2.Name = "ECO_nVS2"
        Me.ECO_nVS2.ReadOnly = True
        '
        'ECO_f2
        '
        Me.ECO_f2.FillWeight = 40.0!
        Me.ECO_f2.HeaderText = "f2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.ECO_f2.Name = "ECO_f2"
        Me.ECO_f2.ReadOnly = True
        '
        'tabEjector
        '
        Me.tabEjector.Controls.Add(Me.tbl_Seasonal_Ejector)
        Me.tabEjector.Location = New System.Drawing.Point(4, 27)
        Me.tabEjector.Name = "tabEjector"
        Me.tabEjector.Size = New System.Drawing.Size(1307, 347)
        Me.tabEjector.TabIndex = 4
        Me.tabEjector.Text = "Ejector"
        Me.tabEjector.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_Ejector
        '
        Me.tbl_Seasonal_Ejector.AllowUserToAddRows = False
        Me.tbl_Seasonal_Ejector.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_Ejector.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_Ejector.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_Ejector.AllowUserToResizeRows = False
        Me.tbl_Seasonal_Ejector.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_Ejector.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_Ejector.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_Ejector.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_Ejector.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle134.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle134.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle134.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle134.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle134.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle134.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle134.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_Ejector.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle134
        Me.tbl_Seasonal_Ejector.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_Ejector.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn9, Me.plift, Me.Entr_ratio, Me.mEjector, Me.mMotiveEj, Me.mDischargeEj})
        DataGridViewCellStyle135.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle135.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle135.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle135.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle135.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle135.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle135.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_Ejector.DefaultCellStyle = DataGridViewCellStyle135
        Me.tbl_Seasonal_Ejector.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_Ejector.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_Ejector.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_Ejector.Name = "tbl_Seasonal_Ejector"
        Me.tbl_Seasonal_Ejector.ReadOnly = True
        Me.tbl_Seasonal_Ejector.RowHeadersVisible = False
        Me.tbl_Seasonal_Ejector.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_Ejector.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_Ejector.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_Ejector.TabIndex = 3
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle136.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle136
        Me.DataGridViewTextBoxColumn1.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "#"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.FillWeight = 79.28482!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "TGCout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.FillWeight = 79.28482!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Pgc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.FillWeight = 79.28482!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Pint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Transcritical"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.FillWeight = 110.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "ECO Status"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'plift
        '
        Me.plift.HeaderText = "plift"
        Me.plift.Name = "plift"
        Me.plift.ReadOnly = True
        '
        'Entr_ratio
        '
        Me.Entr_ratio.HeaderText = "Entrainment Ratio"
        Me.Entr_ratio.Name = "Entr_ratio"
        Me.Entr_ratio.ReadOnly = True
        '
        'mEjector
        '
        Me.mEjector.HeaderText = "mEjector" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.mEjector.Name = "mEjector"
        Me.mEjector.ReadOnly = True
        '
        'mMotiveEj
        '
        Me.mMotiveEj.HeaderText = "mMotive Ej" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.mMotiveEj.Name = "mMotiveEj"
        Me.mMotiveEj.ReadOnly = True
        '
        'mDischargeEj
        '
        Me.mDischargeEj.HeaderText = "mDischarge Ejector" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kg/h]"
        Me.mDischargeEj.Name = "mDischargeEj"
        Me.mDischargeEj.ReadOnly = True
        '
        'tabHE
        '
        Me.tabHE.Controls.Add(Me.tbl_Seasonal_HE)
        Me.tabHE.Location = New System.Drawing.Point(4, 27)
        Me.tabHE.Name = "tabHE"
        Me.tabHE.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHE.Size = New System.Drawing.Size(1307, 347)
        Me.tabHE.TabIndex = 6
        Me.tabHE.Text = "Heat Exchangers"
        Me.tabHE.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_HE
        '
        Me.tbl_Seasonal_HE.AllowUserToAddRows = False
        Me.tbl_Seasonal_HE.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_HE.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_HE.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_HE.AllowUserToResizeRows = False
        Me.tbl_Seasonal_HE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_HE.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_HE.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_HE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_HE.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle137.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle137.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle137.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle137.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle137.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle137.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle137.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_HE.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle137
        Me.tbl_Seasonal_HE.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_HE.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HE_ora, Me.HE_Tamb, Me.HE_TGCout, Me.HE_Tcond, Me.HE_Pgc, Me.HE_Pmd, Me.HE_FGBSH, Me.HE_ESH, Me.HE_IHEMT, Me.HE_IHELT, Me.HE_DeSH})
        DataGridViewCellStyle138.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle138.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle138.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle138.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle138.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle138.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle138.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_HE.DefaultCellStyle = DataGridViewCellStyle138
        Me.tbl_Seasonal_HE.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_HE.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_HE.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_HE.Name = "tbl_Seasonal_HE"
        Me.tbl_Seasonal_HE.ReadOnly = True
        Me.tbl_Seasonal_HE.RowHeadersVisible = False
        Me.tbl_Seasonal_HE.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_HE.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_HE.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_HE.TabIndex = 3
        '
        'HE_ora
        '
        DataGridViewCellStyle139.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.HE_ora.DefaultCellStyle = DataGridViewCellStyle139
        Me.HE_ora.FillWeight = 50.0!
        Me.HE_ora.HeaderText = "#"
        Me.HE_ora.Name = "HE_ora"
        Me.HE_ora.ReadOnly = True
        '
        'HE_Tamb
        '
        Me.HE_Tamb.FillWeight = 79.28482!
        Me.HE_Tamb.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.HE_Tamb.Name = "HE_Tamb"
        Me.HE_Tamb.ReadOnly = True
        '
        'HE_TGCout
        '
        Me.HE_TGCout.HeaderText = "TGCout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.HE_TGCout.Name = "HE_TGCout"
        Me.HE_TGCout.ReadOnly = True
        '
        'HE_Tcond
        '
        Me.HE_Tcond.HeaderText = "Tcond" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.HE_Tcond.Name = "HE_Tcond"
        Me.HE_Tcond.ReadOnly = True
        '
        'HE_Pgc
        '
        Me.HE_Pgc.HeaderText = "Pgc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.HE_Pgc.Name = "HE_Pgc"
        Me.HE_Pgc.ReadOnly = True
        '
        'HE_Pmd
        '
        Me.HE_Pmd.HeaderText = "Pint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[bar]"
        Me.HE_Pmd.Name = "HE_Pmd"
        Me.HE_Pmd.ReadOnly = True
        '
        'HE_FGBSH
        '
        Me.HE_FGBSH.FillWeight = 79.28482!
        Me.HE_FGBSH.HeaderText = "Q_FGBSH" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.HE_FGBSH.Name = "HE_FGBSH"
        Me.HE_FGBSH.ReadOnly = True
        '
        'HE_ESH
        '
        Me.HE_ESH.HeaderText = "Q_ESH" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.HE_ESH.Name = "HE_ESH"
        Me.HE_ESH.ReadOnly = True
        '
        'HE_IHEMT
        '
        Me.HE_IHEMT.HeaderText = "Q_MIHE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.HE_IHEMT.Name = "HE_IHEMT"
        Me.HE_IHEMT.ReadOnly = True
        '
        'HE_IHELT
        '
        Me.HE_IHELT.HeaderText = "Q_BIHE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.HE_IHELT.Name = "HE_IHELT"
        Me.HE_IHELT.ReadOnly = True
        '
        'HE_DeSH
        '
        Me.HE_DeSH.HeaderText = "Q_DeSH" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[kW]"
        Me.HE_DeSH.Name = "HE_DeSH"
        Me.HE_DeSH.ReadOnly = True
        '
        'tabWps
        '
        Me.tabWps.Controls.Add(Me.tbl_Seasonal_Wps)
        Me.tabWps.Location = New System.Drawing.Point(4, 27)
        Me.tabWps.Name = "tabWps"
        Me.tabWps.Size = New System.Drawing.Size(1307, 347)
        Me.tabWps.TabIndex = 5
        Me.tabWps.Text = "Working Points"
        Me.tabWps.UseVisualStyleBackColor = True
        '
        'tbl_Seasonal_Wps
        '
        Me.tbl_Seasonal_Wps.AllowUserToAddRows = False
        Me.tbl_Seasonal_Wps.AllowUserToDeleteRows = False
        Me.tbl_Seasonal_Wps.AllowUserToOrderColumns = True
        Me.tbl_Seasonal_Wps.AllowUserToResizeColumns = False
        Me.tbl_Seasonal_Wps.AllowUserToResizeRows = False
        Me.tbl_Seasonal_Wps.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbl_Seasonal_Wps.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_Seasonal_Wps.BackgroundColor = System.Drawing.Color.White
        Me.tbl_Seasonal_Wps.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_Seasonal_Wps.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle140.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle140.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle140.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle140.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle140.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle140.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle140.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_Seasonal_Wps.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle140
        Me.tbl_Seasonal_Wps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_Seasonal_Wps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn12})
        DataGridViewCellStyle141.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle141.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle141.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle141.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle141.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle141.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle141.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_Seasonal_Wps.DefaultCellStyle = DataGridViewCellStyle141
        Me.tbl_Seasonal_Wps.EnableHeadersVisualStyles = False
        Me.tbl_Seasonal_Wps.GridColor = System.Drawing.Color.White
        Me.tbl_Seasonal_Wps.Location = New System.Drawing.Point(3, 2)
        Me.tbl_Seasonal_Wps.Name = "tbl_Seasonal_Wps"
        Me.tbl_Seasonal_Wps.ReadOnly = True
        Me.tbl_Seasonal_Wps.RowHeadersVisible = False
        Me.tbl_Seasonal_Wps.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tbl_Seasonal_Wps.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tbl_Seasonal_Wps.Size = New System.Drawing.Size(1301, 346)
        Me.tbl_Seasonal_Wps.TabIndex = 4
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle142.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle142
        Me.DataGridViewTextBoxColumn10.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "#"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.FillWeight = 79.28482!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tamb" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[°C]"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'tbl_seasYearResults
        '
        Me.tbl_seasYearResults.AllowUserToAddRows = False
        Me.tbl_seasYearResults.AllowUserToDeleteRows = False
        Me.tbl_seasYearResults.AllowUserToResizeColumns = False
        Me.tbl_seasYearResults.AllowUserToResizeRows = False
        Me.tbl_seasYearResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbl_seasYearResults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tbl_seasYearResults.BackgroundColor = System.Drawing.Color.White
        Me.tbl_seasYearResults.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbl_seasYearResults.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.tbl_seasYearResults.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle143.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle143.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle143.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle143.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle143.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle143.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle143.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_seasYearResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle143
        Me.tbl_seasYearResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tbl_seasYearResults.ColumnHeadersVisible = False
        Me.tbl_seasYearResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SeasRes})
        DataGridViewCellStyle144.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle144.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle144.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle144.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle144.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        DataGridViewCellStyle144.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle144.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle144.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tbl_seasYearResults.DefaultCellStyle = DataGridViewCellStyle144
        Me.tbl_seasYearResults.EnableHeadersVisualStyles = False
        Me.tbl_seasYearResults.GridColor = System.Drawing.Color.SteelBlue
        Me.tbl_seasYearResults.Location = New System.Drawing.Point(6, 45)
        Me.tbl_seasYearResults.Name = "tbl_seasYearResults"
        Me.tbl_seasYearResults.ReadOnly = True
        Me.tbl_seasYearResults.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle145.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle145.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle145.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle145.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle145.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle145.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle145.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tbl_seasYearResults.RowHeadersDefaultCellStyle = DataGridViewCellStyle145
        Me.tbl_seasYearResults.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.tbl_seasYearResults.RowTemplate.Height = 23
        Me.tbl_seasYearResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbl_seasYearResults.Size = New System.Drawing.Size(365, 215)
        Me.tbl_seasYearResults.TabIndex = 1
        '
        'SeasRes
        '
        Me.SeasRes.HeaderText = "Seasonal Results"
        Me.SeasRes.Name = "SeasRes"
        Me.SeasRes.ReadOnly = True
        Me.SeasRes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabSeasonalCharts
        '
        Me.TabSeasonalCharts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabSeasonalCharts.Controls.Add(Me.tabCapSeasonal)
        Me.TabSeasonalCharts.Controls.Add(Me.tabPressSeasonal)
        Me.TabSeasonalCharts.Location = New System.Drawing.Point(377, 6)
        Me.TabSeasonalCharts.Name = "TabSeasonalCharts"
        Me.TabSeasonalCharts.SelectedIndex = 0
        Me.TabSeasonalCharts.Size = New System.Drawing.Size(940, 316)
        Me.TabSeasonalCharts.TabIndex = 15
        '
        'tabCapSeasonal
        '
        Me.tabCapSeasonal.Controls.Add(Me.ResSeas_chart)
        Me.tabCapSeasonal.Location = New System.Drawing.Point(4, 27)
        Me.tabCapSeasonal.Name = "tabCapSeasonal"
        Me.tabCapSeasonal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCapSeasonal.Size = New System.Drawing.Size(932, 285)
        Me.tabCapSeasonal.TabIndex = 0
        Me.tabCapSeasonal.Text = "System"
        Me.tabCapSeasonal.UseVisualStyleBackColor = True
        '
        'ResSeas_chart
        '
        Me.ResSeas_chart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    End Sub

End Class
