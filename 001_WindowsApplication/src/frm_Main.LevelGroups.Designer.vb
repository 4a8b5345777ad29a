Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.ud_M_IHEOH.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.ud_M_IHEOH.Name = "ud_M_IHEOH"
        Me.ud_M_IHEOH.Size = New System.Drawing.Size(44, 24)
        Me.ud_M_IHEOH.TabIndex = 48
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label31.Location = New System.Drawing.Point(316, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(67, 18)
        Me.Label31.TabIndex = 43
        Me.Label31.Text = "Cap step"
        Me.Label31.Visible = False
        '
        'lbl_VS1
        '
        Me.lbl_VS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_VS1.Location = New System.Drawing.Point(259, 13)
        Me.lbl_VS1.Name = "lbl_VS1"
        Me.lbl_VS1.Size = New System.Drawing.Size(57, 34)
        Me.lbl_VS1.TabIndex = 30
        Me.lbl_VS1.Text = "Variable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_VS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_F1
        '
        Me.lbl_F1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_F1.Location = New System.Drawing.Point(327, 14)
        Me.lbl_F1.Name = "lbl_F1"
        Me.lbl_F1.Size = New System.Drawing.Size(71, 30)
        Me.lbl_F1.TabIndex = 31
        Me.lbl_F1.Text = "Frequency" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.lbl_F1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_1MT_VS2
        '
        Me.ud_1MT_VS2.BackColor = System.Drawing.SystemColors.Window
        Me.ud_1MT_VS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_VS2.Location = New System.Drawing.Point(259, 73)
        Me.ud_1MT_VS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_1MT_VS2.Name = "ud_1MT_VS2"
        Me.ud_1MT_VS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_1MT_VS2.TabIndex = 14
        Me.ud_1MT_VS2.Visible = False
        '
        'ud_1MT_VS1
        '
        Me.ud_1MT_VS1.BackColor = System.Drawing.SystemColors.Window
        Me.ud_1MT_VS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_VS1.Location = New System.Drawing.Point(259, 48)
        Me.ud_1MT_VS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_1MT_VS1.Name = "ud_1MT_VS1"
        Me.ud_1MT_VS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_1MT_VS1.TabIndex = 13
        '
        'lbl_Capa1
        '
        Me.lbl_Capa1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_Capa1.Location = New System.Drawing.Point(212, 12)
        Me.lbl_Capa1.Name = "lbl_Capa1"
        Me.lbl_Capa1.Size = New System.Drawing.Size(57, 34)
        Me.lbl_Capa1.TabIndex = 46
        Me.lbl_Capa1.Text = "Variable capacity"
        Me.lbl_Capa1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Capa1.Visible = False
        '
        'ud_1MT_Capa2
        '
        Me.ud_1MT_Capa2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_Capa2.Location = New System.Drawing.Point(220, 73)
        Me.ud_1MT_Capa2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_1MT_Capa2.Name = "ud_1MT_Capa2"
        Me.ud_1MT_Capa2.Size = New System.Drawing.Size(45, 24)
        Me.ud_1MT_Capa2.TabIndex = 45
        Me.ud_1MT_Capa2.Visible = False
        '
        'ud_1MT_Capa1
        '
        Me.ud_1MT_Capa1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_Capa1.Location = New System.Drawing.Point(220, 48)
        Me.ud_1MT_Capa1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_1MT_Capa1.Name = "ud_1MT_Capa1"
        Me.ud_1MT_Capa1.Size = New System.Drawing.Size(45, 24)
        Me.ud_1MT_Capa1.TabIndex = 44
        Me.ud_1MT_Capa1.Visible = False
        '
        'ud_1MT_step2
        '
        Me.ud_1MT_step2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_step2.Location = New System.Drawing.Point(327, 73)
        Me.ud_1MT_step2.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ud_1MT_step2.Name = "ud_1MT_step2"
        Me.ud_1MT_step2.Size = New System.Drawing.Size(45, 24)
        Me.ud_1MT_step2.TabIndex = 40
        Me.ud_1MT_step2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_1MT_step2.Visible = False
        '
        'ud_1MT_step1
        '
        Me.ud_1MT_step1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_step1.Location = New System.Drawing.Point(327, 48)
        Me.ud_1MT_step1.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ud_1MT_step1.Name = "ud_1MT_step1"
        Me.ud_1MT_step1.Size = New System.Drawing.Size(45, 24)
        Me.ud_1MT_step1.TabIndex = 39
        Me.ud_1MT_step1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_1MT_step1.Visible = False
        '
        'ud_1MT_Q
        '
        Me.ud_1MT_Q.DecimalPlaces = 2
        Me.ud_1MT_Q.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_Q.Location = New System.Drawing.Point(258, 132)
        Me.ud_1MT_Q.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.ud_1MT_Q.Name = "ud_1MT_Q"
        Me.ud_1MT_Q.Size = New System.Drawing.Size(151, 24)
        Me.ud_1MT_Q.TabIndex = 38
        Me.ud_1MT_Q.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_1MT_Q.Value = New Decimal(New Integer() {25, 0, 0, 0})
        Me.ud_1MT_Q.Visible = False
        '
        'lbl_Q1
        '
        Me.lbl_Q1.AutoSize = True
        Me.lbl_Q1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_Q1.Location = New System.Drawing.Point(242, 111)
        Me.lbl_Q1.Name = "lbl_Q1"
        Me.lbl_Q1.Size = New System.Drawing.Size(191, 18)
        Me.lbl_Q1.TabIndex = 37
        Me.lbl_Q1.Text = "Refrigerating Capacity [kW]:"
        Me.lbl_Q1.Visible = False
        '
        'ck_1MT_C2
        '
        Me.ck_1MT_C2.AutoSize = True
        Me.ck_1MT_C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_1MT_C2.Location = New System.Drawing.Point(43, 77)
        Me.ck_1MT_C2.Name = "ck_1MT_C2"
        Me.ck_1MT_C2.Size = New System.Drawing.Size(18, 17)
        Me.ck_1MT_C2.TabIndex = 8
        Me.ck_1MT_C2.UseVisualStyleBackColor = True
        '
        'lbl_CName1
        '
        Me.lbl_CName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_CName1.Location = New System.Drawing.Point(41, 18)
        Me.lbl_CName1.Name = "lbl_CName1"
        Me.lbl_CName1.Size = New System.Drawing.Size(125, 26)
        Me.lbl_CName1.TabIndex = 32
        Me.lbl_CName1.Text = "Compressor Name"
        Me.lbl_CName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_FS1
        '
        Me.lbl_FS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_FS1.Location = New System.Drawing.Point(176, 15)
        Me.lbl_FS1.Name = "lbl_FS1"
        Me.lbl_FS1.Size = New System.Drawing.Size(58, 31)
        Me.lbl_FS1.TabIndex = 29
        Me.lbl_FS1.Text = "Fixed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_FS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_1MT_EvOH
        '
        Me.ud_1MT_EvOH.DecimalPlaces = 1
        Me.ud_1MT_EvOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_EvOH.Location = New System.Drawing.Point(177, 133)
        Me.ud_1MT_EvOH.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_1MT_EvOH.Name = "ud_1MT_EvOH"
        Me.ud_1MT_EvOH.Size = New System.Drawing.Size(57, 24)
        Me.ud_1MT_EvOH.TabIndex = 22
        Me.ud_1MT_EvOH.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_EvOH1
        '
        Me.lbl_EvOH1.AutoSize = True
        Me.lbl_EvOH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_EvOH1.Location = New System.Drawing.Point(6, 135)
        Me.lbl_EvOH1.Name = "lbl_EvOH1"
        Me.lbl_EvOH1.Size = New System.Drawing.Size(197, 18)
        Me.lbl_EvOH1.TabIndex = 21
        Me.lbl_EvOH1.Text = "Evaporator Superheating [K]:"
        '
        'ud_1MT_POH
        '
        Me.ud_1MT_POH.DecimalPlaces = 1
        Me.ud_1MT_POH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_POH.Location = New System.Drawing.Point(177, 157)
        Me.ud_1MT_POH.Name = "ud_1MT_POH"
        Me.ud_1MT_POH.Size = New System.Drawing.Size(57, 24)
        Me.ud_1MT_POH.TabIndex = 20
        Me.ud_1MT_POH.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lbl_POH1
        '
        Me.lbl_POH1.AutoSize = True
        Me.lbl_POH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_POH1.Location = New System.Drawing.Point(6, 158)
        Me.lbl_POH1.Name = "lbl_POH1"
        Me.lbl_POH1.Size = New System.Drawing.Size(164, 18)
        Me.lbl_POH1.TabIndex = 19
        Me.lbl_POH1.Text = "Piping Superheating [K]:"
        '
        'ud_1MT_t0
        '
        Me.ud_1MT_t0.DecimalPlaces = 1
        Me.ud_1MT_t0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_t0.Location = New System.Drawing.Point(177, 109)
        Me.ud_1MT_t0.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_1MT_t0.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_1MT_t0.Name = "ud_1MT_t0"
        Me.ud_1MT_t0.Size = New System.Drawing.Size(57, 24)
        Me.ud_1MT_t0.TabIndex = 18
        Me.ud_1MT_t0.Value = New Decimal(New Integer() {10, 0, 0, -2147483648})
        '
        'lbl_t01
        '
        Me.lbl_t01.AutoSize = True
        Me.lbl_t01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_t01.Location = New System.Drawing.Point(6, 111)
        Me.lbl_t01.Name = "lbl_t01"
        Me.lbl_t01.Size = New System.Drawing.Size(202, 18)
        Me.lbl_t01.TabIndex = 17
        Me.lbl_t01.Text = "Evaporating temperature [°C]:"
        '
        'ud_1MT_F2
        '
        Me.ud_1MT_F2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_F2.Location = New System.Drawing.Point(332, 73)
        Me.ud_1MT_F2.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_1MT_F2.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_1MT_F2.Name = "ud_1MT_F2"
        Me.ud_1MT_F2.Size = New System.Drawing.Size(60, 24)
        Me.ud_1MT_F2.TabIndex = 16
        Me.ud_1MT_F2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_1MT_F2.Visible = False
        '
        'ud_1MT_F1
        '
        Me.ud_1MT_F1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_F1.Location = New System.Drawing.Point(332, 48)
        Me.ud_1MT_F1.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_1MT_F1.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_1MT_F1.Name = "ud_1MT_F1"
        Me.ud_1MT_F1.Size = New System.Drawing.Size(60, 24)
        Me.ud_1MT_F1.TabIndex = 15
        Me.ud_1MT_F1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'ud_1MT_FS2
        '
        Me.ud_1MT_FS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_FS2.Location = New System.Drawing.Point(177, 73)
        Me.ud_1MT_FS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_1MT_FS2.Name = "ud_1MT_FS2"
        Me.ud_1MT_FS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_1MT_FS2.TabIndex = 12
        Me.ud_1MT_FS2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_1MT_FS2.Visible = False
        '
        'ud_1MT_FS1
        '
        Me.ud_1MT_FS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_1MT_FS1.Location = New System.Drawing.Point(177, 48)
        Me.ud_1MT_FS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_1MT_FS1.Name = "ud_1MT_FS1"
        Me.ud_1MT_FS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_1MT_FS1.TabIndex = 11
        Me.ud_1MT_FS1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 18)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "(#2):"
        '
        'box_1MT_CN2
        '
        Me.box_1MT_CN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_1MT_CN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.box_1MT_CN2.FormattingEnabled = True
        Me.box_1MT_CN2.Location = New System.Drawing.Point(41, 72)
        Me.box_1MT_CN2.Name = "box_1MT_CN2"
        Me.box_1MT_CN2.Size = New System.Drawing.Size(120, 26)
        Me.box_1MT_CN2.TabIndex = 9
        Me.box_1MT_CN2.Visible = False
        '
        'ck_IHEOHM
        '
        Me.ck_IHEOHM.AutoSize = True
        Me.ck_IHEOHM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ck_IHEOHM.Location = New System.Drawing.Point(240, 159)
        Me.ck_IHEOHM.Name = "ck_IHEOHM"
        Me.ck_IHEOHM.Size = New System.Drawing.Size(128, 22)
        Me.ck_IHEOHM.TabIndex = 47
        Me.ck_IHEOHM.Text = "Internal SH [K]:"
        Me.ck_IHEOHM.UseVisualStyleBackColor = True
        '
        'ck_B
        '
        Me.ck_B.AutoSize = True
        Me.ck_B.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_B.Location = New System.Drawing.Point(240, 159)
        Me.ck_B.Name = "ck_B"
        Me.ck_B.Size = New System.Drawing.Size(213, 22)
        Me.ck_B.TabIndex = 33
        Me.ck_B.Text = "Low Temperature (Booster)"
        Me.ck_B.UseVisualStyleBackColor = True
        '
        'ud_pMD
        '
        Me.ud_pMD.DecimalPlaces = 1
        Me.ud_pMD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_pMD.Location = New System.Drawing.Point(223, 39)
        Me.ud_pMD.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ud_pMD.Name = "ud_pMD"
        Me.ud_pMD.Size = New System.Drawing.Size(57, 24)
        Me.ud_pMD.TabIndex = 40
        Me.ud_pMD.Value = New Decimal(New Integer() {43, 0, 0, 0})
        '
        'ud_THD
        '
        Me.ud_THD.DecimalPlaces = 1
        Me.ud_THD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ud_THD.Location = New System.Drawing.Point(178, 41)
        Me.ud_THD.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_THD.Name = "ud_THD"
        Me.ud_THD.Size = New System.Drawing.Size(58, 24)
        Me.ud_THD.TabIndex = 38
        Me.ud_THD.Value = New Decimal(New Integer() {33, 0, 0, 0})
        '
        'lbl_pHD
        '
        Me.lbl_pHD.AutoSize = True
        Me.lbl_pHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pHD.Location = New System.Drawing.Point(6, 20)
        Me.lbl_pHD.Name = "lbl_pHD"
        Me.lbl_pHD.Size = New System.Drawing.Size(105, 18)
        Me.lbl_pHD.TabIndex = 37
        Me.lbl_pHD.Text = "Pressure [bar]:"
        '
        'lbl_pMD
        '
        Me.lbl_pMD.AutoSize = True
        Me.lbl_pMD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_pMD.Location = New System.Drawing.Point(6, 41)
        Me.lbl_pMD.Name = "lbl_pMD"
        Me.lbl_pMD.Size = New System.Drawing.Size(189, 18)
        Me.lbl_pMD.TabIndex = 27
        Me.lbl_pMD.Text = "Intermediate Pressure [bar]:"
        '
        'lbl_THD
        '
        Me.lbl_THD.AutoSize = True
        Me.lbl_THD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_THD.Location = New System.Drawing.Point(6, 43)
        Me.lbl_THD.Name = "lbl_THD"
        Me.lbl_THD.Size = New System.Drawing.Size(168, 18)
        Me.lbl_THD.TabIndex = 23
        Me.lbl_THD.Text = "Outlet Temperature [°C]:"
        '
        'ud_pMax
        '
        Me.ud_pMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ud_pMax.Location = New System.Drawing.Point(178, 17)
        Me.ud_pMax.Maximum = New Decimal(New Integer() {140, 0, 0, 0})
        Me.ud_pMax.Minimum = New Decimal(New Integer() {75, 0, 0, 0})
        Me.ud_pMax.Name = "ud_pMax"
        Me.ud_pMax.Size = New System.Drawing.Size(58, 24)
        Me.ud_pMax.TabIndex = 25
        Me.ud_pMax.Value = New Decimal(New Integer() {120, 0, 0, 0})
        Me.ud_pMax.Visible = False
        '
        'ud_pHD
        '
        Me.ud_pHD.DecimalPlaces = 1
        Me.ud_pHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ud_pHD.Location = New System.Drawing.Point(178, 17)
        Me.ud_pHD.Maximum = New Decimal(New Integer() {140, 0, 0, 0})
        Me.ud_pHD.Name = "ud_pHD"
        Me.ud_pHD.Size = New System.Drawing.Size(58, 24)
        Me.ud_pHD.TabIndex = 24
        Me.ud_pHD.Value = New Decimal(New Integer() {89, 0, 0, 0})
        '
        'ck_2MT
        '
        Me.ck_2MT.AutoSize = True
        Me.ck_2MT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_2MT.Location = New System.Drawing.Point(6, 323)
        Me.ck_2MT.Name = "ck_2MT"
        Me.ck_2MT.Size = New System.Drawing.Size(226, 22)
        Me.ck_2MT.TabIndex = 29
        Me.ck_2MT.Text = "Second Medium Temperature"
        Me.ck_2MT.UseVisualStyleBackColor = True
        '
        'ck_3MT
        '
        Me.ck_3MT.AutoSize = True
        Me.ck_3MT.BackColor = System.Drawing.Color.White
        Me.ck_3MT.Location = New System.Drawing.Point(6, 533)
        Me.ck_3MT.Name = "ck_3MT"
        Me.ck_3MT.Size = New System.Drawing.Size(208, 22)
        Me.ck_3MT.TabIndex = 30
        Me.ck_3MT.Text = "Third Medium Temperature"
        Me.ck_3MT.UseVisualStyleBackColor = False
        Me.ck_3MT.Visible = False
        '
        'gBox_2MT
        '
        Me.gBox_2MT.BackColor = System.Drawing.Color.Transparent
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_EvOH)
        Me.gBox_2MT.Controls.Add(Me.pBox_info_2MT_POH)
        Me.gBox_2MT.Controls.Add(Me.lbl_FS2)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_F1)
        Me.gBox_2MT.Controls.Add(Me.ck_2MT_C2)
        Me.gBox_2MT.Controls.Add(Me.lbl_Q2)
        Me.gBox_2MT.Controls.Add(Me.lbl_CName2)
        Me.gBox_2MT.Controls.Add(Me.lbl_F2)
        Me.gBox_2MT.Controls.Add(Me.lbl_VS2)
        Me.gBox_2MT.Controls.Add(Me.lbl_EvOH2)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_POH)
        Me.gBox_2MT.Controls.Add(Me.lbl_POH2)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_t0)
        Me.gBox_2MT.Controls.Add(Me.lbl_t02)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_F2)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_VS2)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_VS1)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_FS2)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_FS1)
        Me.gBox_2MT.Controls.Add(Me.Label19)
        Me.gBox_2MT.Controls.Add(Me.box_2MT_CN2)
        Me.gBox_2MT.Controls.Add(Me.box_2MT_CN1)
        Me.gBox_2MT.Controls.Add(Me.Label20)
        Me.gBox_2MT.Controls.Add(Me.ud_2MT_Q)
        Me.gBox_2MT.ForeColor = System.Drawing.Color.Black
        Me.gBox_2MT.Location = New System.Drawing.Point(6, 323)
        Me.gBox_2MT.Name = "gBox_2MT"
        Me.gBox_2MT.Size = New System.Drawing.Size(430, 210)
        Me.gBox_2MT.TabIndex = 33
        Me.gBox_2MT.TabStop = False
        Me.gBox_2MT.Text = "Second Medium Temperature"
        Me.gBox_2MT.Visible = False
        '
        'pBox_info_2MT_POH
        '
        Me.pBox_info_2MT_POH.BackColor = System.Drawing.Color.White
        Me.pBox_info_2MT_POH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_info_2MT_POH.ErrorImage = CType(resources.GetObject("pBox_info_2MT_POH.ErrorImage"), System.Drawing.Image)
        Me.pBox_info_2MT_POH.Image = CType(resources.GetObject("pBox_info_2MT_POH.Image"), System.Drawing.Image)
        Me.pBox_info_2MT_POH.InitialImage = CType(resources.GetObject("pBox_info_2MT_POH.InitialImage"), System.Drawing.Image)
        Me.pBox_info_2MT_POH.Location = New System.Drawing.Point(149, 156)
        Me.pBox_info_2MT_POH.Name = "pBox_info_2MT_POH"
        Me.pBox_info_2MT_POH.Size = New System.Drawing.Size(23, 23)
        Me.pBox_info_2MT_POH.TabIndex = 99
        Me.pBox_info_2MT_POH.TabStop = False
        Me.pBox_info_2MT_POH.Visible = False
        '
        'lbl_FS2
        '
        Me.lbl_FS2.Location = New System.Drawing.Point(177, 15)
        Me.lbl_FS2.Name = "lbl_FS2"
        Me.lbl_FS2.Size = New System.Drawing.Size(58, 31)
        Me.lbl_FS2.TabIndex = 29
        Me.lbl_FS2.Text = "Fixed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_FS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_2MT_F1
        '
        Me.ud_2MT_F1.Location = New System.Drawing.Point(332, 48)
        Me.ud_2MT_F1.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_2MT_F1.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_2MT_F1.Name = "ud_2MT_F1"
        Me.ud_2MT_F1.Size = New System.Drawing.Size(60, 24)
        Me.ud_2MT_F1.TabIndex = 15
        Me.ud_2MT_F1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'ck_2MT_C2
        '
        Me.ck_2MT_C2.AutoSize = True
        Me.ck_2MT_C2.Location = New System.Drawing.Point(43, 77)
        Me.ck_2MT_C2.Name = "ck_2MT_C2"
        Me.ck_2MT_C2.Size = New System.Drawing.Size(18, 17)
        Me.ck_2MT_C2.TabIndex = 8
        Me.ck_2MT_C2.UseVisualStyleBackColor = True
        '
        'lbl_Q2
        '
        Me.lbl_Q2.AutoSize = True
        Me.lbl_Q2.Location = New System.Drawing.Point(242, 111)
        Me.lbl_Q2.Name = "lbl_Q2"
        Me.lbl_Q2.Size = New System.Drawing.Size(191, 18)
        Me.lbl_Q2.TabIndex = 35
        Me.lbl_Q2.Text = "Refrigerating Capacity [kW]:"
        '
        'lbl_CName2
        '
        Me.lbl_CName2.Location = New System.Drawing.Point(41, 18)
        Me.lbl_CName2.Name = "lbl_CName2"
        Me.lbl_CName2.Size = New System.Drawing.Size(125, 26)
        Me.lbl_CName2.TabIndex = 32
        Me.lbl_CName2.Text = "Compressor Name"
        Me.lbl_CName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_F2
        '
        Me.lbl_F2.Location = New System.Drawing.Point(325, 14)
        Me.lbl_F2.Name = "lbl_F2"
        Me.lbl_F2.Size = New System.Drawing.Size(76, 30)
        Me.lbl_F2.TabIndex = 31
        Me.lbl_F2.Text = "Frequency" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.lbl_F2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_VS2
        '
        Me.lbl_VS2.Location = New System.Drawing.Point(259, 14)
        Me.lbl_VS2.Name = "lbl_VS2"
        Me.lbl_VS2.Size = New System.Drawing.Size(57, 33)
        Me.lbl_VS2.TabIndex = 30
        Me.lbl_VS2.Text = "Variable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_VS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_2MT_EvOH
        '
        Me.ud_2MT_EvOH.DecimalPlaces = 1
        Me.ud_2MT_EvOH.Location = New System.Drawing.Point(177, 133)
        Me.ud_2MT_EvOH.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_2MT_EvOH.Name = "ud_2MT_EvOH"
        Me.ud_2MT_EvOH.Size = New System.Drawing.Size(57, 24)
        Me.ud_2MT_EvOH.TabIndex = 22
        Me.ud_2MT_EvOH.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_EvOH2
        '
        Me.lbl_EvOH2.AutoSize = True
        Me.lbl_EvOH2.Location = New System.Drawing.Point(6, 135)
        Me.lbl_EvOH2.Name = "lbl_EvOH2"
        Me.lbl_EvOH2.Size = New System.Drawing.Size(197, 18)
        Me.lbl_EvOH2.TabIndex = 21
        Me.lbl_EvOH2.Text = "Evaporator Superheating [K]:"
        '
        'ud_2MT_POH
        '
        Me.ud_2MT_POH.DecimalPlaces = 1
        Me.ud_2MT_POH.Location = New System.Drawing.Point(177, 157)
        Me.ud_2MT_POH.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_2MT_POH.Name = "ud_2MT_POH"
        Me.ud_2MT_POH.Size = New System.Drawing.Size(57, 24)
        Me.ud_2MT_POH.TabIndex = 20
        Me.ud_2MT_POH.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lbl_POH2
        '
        Me.lbl_POH2.AutoSize = True
        Me.lbl_POH2.Location = New System.Drawing.Point(6, 159)
        Me.lbl_POH2.Name = "lbl_POH2"
        Me.lbl_POH2.Size = New System.Drawing.Size(164, 18)
        Me.lbl_POH2.TabIndex = 19
        Me.lbl_POH2.Text = "Piping Superheating [K]:"
        '
        'ud_2MT_t0
        '
        Me.ud_2MT_t0.DecimalPlaces = 1
        Me.ud_2MT_t0.Location = New System.Drawing.Point(177, 109)
        Me.ud_2MT_t0.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_2MT_t0.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_2MT_t0.Name = "ud_2MT_t0"
        Me.ud_2MT_t0.Size = New System.Drawing.Size(57, 24)
        Me.ud_2MT_t0.TabIndex = 18
        Me.ud_2MT_t0.Value = New Decimal(New Integer() {15, 0, 0, -2147483648})
        '
        'lbl_t02
        '
        Me.lbl_t02.AutoSize = True
        Me.lbl_t02.Location = New System.Drawing.Point(6, 111)
        Me.lbl_t02.Name = "lbl_t02"
        Me.lbl_t02.Size = New System.Drawing.Size(202, 18)
        Me.lbl_t02.TabIndex = 17
        Me.lbl_t02.Text = "Evaporating temperature [°C]:"
        '
        'ud_2MT_F2
        '
        Me.ud_2MT_F2.Location = New System.Drawing.Point(332, 72)
        Me.ud_2MT_F2.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_2MT_F2.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_2MT_F2.Name = "ud_2MT_F2"
        Me.ud_2MT_F2.Size = New System.Drawing.Size(60, 24)
        Me.ud_2MT_F2.TabIndex = 16
        Me.ud_2MT_F2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_2MT_F2.Visible = False
        '
        'ud_2MT_VS2
        '
        Me.ud_2MT_VS2.Location = New System.Drawing.Point(259, 72)
        Me.ud_2MT_VS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_2MT_VS2.Name = "ud_2MT_VS2"
        Me.ud_2MT_VS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_2MT_VS2.TabIndex = 14
        Me.ud_2MT_VS2.Visible = False
        '
        'ud_2MT_VS1
        '
        Me.ud_2MT_VS1.Location = New System.Drawing.Point(259, 48)
        Me.ud_2MT_VS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_2MT_VS1.Name = "ud_2MT_VS1"
        Me.ud_2MT_VS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_2MT_VS1.TabIndex = 13
        '
        'ud_2MT_FS2
        '
        Me.ud_2MT_FS2.Location = New System.Drawing.Point(177, 72)
        Me.ud_2MT_FS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_2MT_FS2.Name = "ud_2MT_FS2"
        Me.ud_2MT_FS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_2MT_FS2.TabIndex = 12
        Me.ud_2MT_FS2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_2MT_FS2.Visible = False
        '
        'ud_2MT_FS1
        '
        Me.ud_2MT_FS1.Location = New System.Drawing.Point(177, 48)
        Me.ud_2MT_FS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_2MT_FS1.Name = "ud_2MT_FS1"
        Me.ud_2MT_FS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_2MT_FS1.TabIndex = 11
        Me.ud_2MT_FS1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 18)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "(#2):"
        '
        'box_2MT_CN2
        '
        Me.box_2MT_CN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_2MT_CN2.FormattingEnabled = True
        Me.box_2MT_CN2.Location = New System.Drawing.Point(41, 72)
        Me.box_2MT_CN2.Name = "box_2MT_CN2"
        Me.box_2MT_CN2.Size = New System.Drawing.Size(120, 26)
        Me.box_2MT_CN2.TabIndex = 9
        Me.box_2MT_CN2.Visible = False
        '
        'box_2MT_CN1
        '
        Me.box_2MT_CN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_2MT_CN1.FormattingEnabled = True
        Me.box_2MT_CN1.Location = New System.Drawing.Point(41, 47)
        Me.box_2MT_CN1.Name = "box_2MT_CN1"
        Me.box_2MT_CN1.Size = New System.Drawing.Size(120, 26)
        Me.box_2MT_CN1.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 18)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "(#1):"
        '
        'ud_2MT_Q
        '
        Me.ud_2MT_Q.DecimalPlaces = 2
        Me.ud_2MT_Q.Location = New System.Drawing.Point(258, 133)
        Me.ud_2MT_Q.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_2MT_Q.Name = "ud_2MT_Q"
        Me.ud_2MT_Q.Size = New System.Drawing.Size(151, 24)
        Me.ud_2MT_Q.TabIndex = 36
        Me.ud_2MT_Q.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_2MT_Q.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'gBox_3MT
        '
        Me.gBox_3MT.BackColor = System.Drawing.Color.Transparent
        Me.gBox_3MT.Controls.Add(Me.lbl_FS3)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_Q)
        Me.gBox_3MT.Controls.Add(Me.lbl_Q3)
        Me.gBox_3MT.Controls.Add(Me.ck_3MT_C2)
        Me.gBox_3MT.Controls.Add(Me.lbl_CName3)
        Me.gBox_3MT.Controls.Add(Me.lbl_F3)
        Me.gBox_3MT.Controls.Add(Me.lbl_VS3)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_EvOH)
        Me.gBox_3MT.Controls.Add(Me.lbl_EvOH3)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_POH)
        Me.gBox_3MT.Controls.Add(Me.lbl_POH3)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_t0)
        Me.gBox_3MT.Controls.Add(Me.lbl_t03)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_F2)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_F1)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_VS2)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_VS1)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_FS2)
        Me.gBox_3MT.Controls.Add(Me.ud_3MT_FS1)
        Me.gBox_3MT.Controls.Add(Me.Label28)
        Me.gBox_3MT.Controls.Add(Me.box_3MT_CN2)
        Me.gBox_3MT.Controls.Add(Me.box_3MT_CN1)
        Me.gBox_3MT.Controls.Add(Me.Label29)
        Me.gBox_3MT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBox_3MT.ForeColor = System.Drawing.Color.Black
        Me.gBox_3MT.Location = New System.Drawing.Point(6, 533)
        Me.gBox_3MT.Name = "gBox_3MT"
        Me.gBox_3MT.Size = New System.Drawing.Size(430, 210)
        Me.gBox_3MT.TabIndex = 34
        Me.gBox_3MT.TabStop = False
        Me.gBox_3MT.Text = "Third Medium Temperature"
        Me.gBox_3MT.Visible = False
        '
        'lbl_FS3
        '
        Me.lbl_FS3.Location = New System.Drawing.Point(177, 15)
        Me.lbl_FS3.Name = "lbl_FS3"
        Me.lbl_FS3.Size = New System.Drawing.Size(58, 31)
        Me.lbl_FS3.TabIndex = 29
        Me.lbl_FS3.Text = "Fixed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_FS3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_3MT_Q
        '
        Me.ud_3MT_Q.DecimalPlaces = 2
        Me.ud_3MT_Q.Location = New System.Drawing.Point(258, 133)
        Me.ud_3MT_Q.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_3MT_Q.Name = "ud_3MT_Q"
        Me.ud_3MT_Q.Size = New System.Drawing.Size(151, 24)
        Me.ud_3MT_Q.TabIndex = 34
        Me.ud_3MT_Q.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_3MT_Q.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_Q3
        '
        Me.lbl_Q3.AutoSize = True
        Me.lbl_Q3.Location = New System.Drawing.Point(242, 111)
        Me.lbl_Q3.Name = "lbl_Q3"
        Me.lbl_Q3.Size = New System.Drawing.Size(191, 18)
        Me.lbl_Q3.TabIndex = 33
        Me.lbl_Q3.Text = "Refrigerating Capacity [kW]:"
        '
        'ck_3MT_C2
        '
        Me.ck_3MT_C2.AutoSize = True
        Me.ck_3MT_C2.Location = New System.Drawing.Point(43, 77)
        Me.ck_3MT_C2.Name = "ck_3MT_C2"
        Me.ck_3MT_C2.Size = New System.Drawing.Size(18, 17)
        Me.ck_3MT_C2.TabIndex = 8
        Me.ck_3MT_C2.UseVisualStyleBackColor = True
        '
        'lbl_CName3
        '
        Me.lbl_CName3.Location = New System.Drawing.Point(41, 18)
        Me.lbl_CName3.Name = "lbl_CName3"
        Me.lbl_CName3.Size = New System.Drawing.Size(125, 26)
        Me.lbl_CName3.TabIndex = 32
        Me.lbl_CName3.Text = "Compressor Name"
        Me.lbl_CName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_F3
        '
        Me.lbl_F3.Location = New System.Drawing.Point(325, 14)
        Me.lbl_F3.Name = "lbl_F3"
        Me.lbl_F3.Size = New System.Drawing.Size(76, 30)
        Me.lbl_F3.TabIndex = 31
        Me.lbl_F3.Text = "Frequency" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.lbl_F3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_VS3
        '
        Me.lbl_VS3.Location = New System.Drawing.Point(259, 14)
        Me.lbl_VS3.Name = "lbl_VS3"
        Me.lbl_VS3.Size = New System.Drawing.Size(57, 32)
        Me.lbl_VS3.TabIndex = 30
        Me.lbl_VS3.Text = "Variable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_VS3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_3MT_EvOH
        '
        Me.ud_3MT_EvOH.DecimalPlaces = 1
        Me.ud_3MT_EvOH.Location = New System.Drawing.Point(177, 133)
        Me.ud_3MT_EvOH.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_3MT_EvOH.Name = "ud_3MT_EvOH"
        Me.ud_3MT_EvOH.Size = New System.Drawing.Size(57, 24)
        Me.ud_3MT_EvOH.TabIndex = 22
        Me.ud_3MT_EvOH.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_EvOH3
        '
        Me.lbl_EvOH3.AutoSize = True
        Me.lbl_EvOH3.Location = New System.Drawing.Point(6, 135)
        Me.lbl_EvOH3.Name = "lbl_EvOH3"
        Me.lbl_EvOH3.Size = New System.Drawing.Size(197, 18)
        Me.lbl_EvOH3.TabIndex = 21
        Me.lbl_EvOH3.Text = "Evaporator Superheating [K]:"
        '
        'ud_3MT_POH
        '
        Me.ud_3MT_POH.DecimalPlaces = 1
        Me.ud_3MT_POH.Location = New System.Drawing.Point(177, 157)
        Me.ud_3MT_POH.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_3MT_POH.Name = "ud_3MT_POH"
        Me.ud_3MT_POH.Size = New System.Drawing.Size(57, 24)
        Me.ud_3MT_POH.TabIndex = 20
        Me.ud_3MT_POH.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lbl_POH3
        '
        Me.lbl_POH3.AutoSize = True
        Me.lbl_POH3.Location = New System.Drawing.Point(6, 159)
        Me.lbl_POH3.Name = "lbl_POH3"
        Me.lbl_POH3.Size = New System.Drawing.Size(164, 18)
        Me.lbl_POH3.TabIndex = 19
        Me.lbl_POH3.Text = "Piping Superheating [K]:"
        '
        'ud_3MT_t0
        '
        Me.ud_3MT_t0.DecimalPlaces = 1
        Me.ud_3MT_t0.Location = New System.Drawing.Point(177, 109)
        Me.ud_3MT_t0.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_3MT_t0.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_3MT_t0.Name = "ud_3MT_t0"
        Me.ud_3MT_t0.Size = New System.Drawing.Size(57, 24)
        Me.ud_3MT_t0.TabIndex = 18
        Me.ud_3MT_t0.Value = New Decimal(New Integer() {20, 0, 0, -2147483648})
        '
        'lbl_t03
        '
        Me.lbl_t03.AutoSize = True
        Me.lbl_t03.Location = New System.Drawing.Point(6, 111)
        Me.lbl_t03.Name = "lbl_t03"
        Me.lbl_t03.Size = New System.Drawing.Size(202, 18)
        Me.lbl_t03.TabIndex = 17
        Me.lbl_t03.Text = "Evaporating temperature [°C]:"
        '
        'ud_3MT_F2
        '
        Me.ud_3MT_F2.Location = New System.Drawing.Point(332, 72)
        Me.ud_3MT_F2.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_3MT_F2.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_3MT_F2.Name = "ud_3MT_F2"
        Me.ud_3MT_F2.Size = New System.Drawing.Size(60, 24)
        Me.ud_3MT_F2.TabIndex = 16
        Me.ud_3MT_F2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_3MT_F2.Visible = False
        '
        'ud_3MT_F1
        '
        Me.ud_3MT_F1.Location = New System.Drawing.Point(332, 48)
        Me.ud_3MT_F1.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_3MT_F1.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_3MT_F1.Name = "ud_3MT_F1"
        Me.ud_3MT_F1.Size = New System.Drawing.Size(60, 24)
        Me.ud_3MT_F1.TabIndex = 15
        Me.ud_3MT_F1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'ud_3MT_VS2
        '
        Me.ud_3MT_VS2.Location = New System.Drawing.Point(259, 72)
        Me.ud_3MT_VS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_3MT_VS2.Name = "ud_3MT_VS2"
        Me.ud_3MT_VS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_3MT_VS2.TabIndex = 14
        Me.ud_3MT_VS2.Visible = False
        '
        'ud_3MT_VS1
        '
        Me.ud_3MT_VS1.Location = New System.Drawing.Point(259, 48)
        Me.ud_3MT_VS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_3MT_VS1.Name = "ud_3MT_VS1"
        Me.ud_3MT_VS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_3MT_VS1.TabIndex = 13
        '
        'ud_3MT_FS2
        '
        Me.ud_3MT_FS2.Location = New System.Drawing.Point(175, 72)
        Me.ud_3MT_FS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_3MT_FS2.Name = "ud_3MT_FS2"
        Me.ud_3MT_FS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_3MT_FS2.TabIndex = 12
        Me.ud_3MT_FS2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_3MT_FS2.Visible = False
        '
        'ud_3MT_FS1
        '
        Me.ud_3MT_FS1.Location = New System.Drawing.Point(175, 48)
        Me.ud_3MT_FS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_3MT_FS1.Name = "ud_3MT_FS1"
        Me.ud_3MT_FS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_3MT_FS1.TabIndex = 11
        Me.ud_3MT_FS1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 74)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 18)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "(#2):"
        '
        'box_3MT_CN2
        '
        Me.box_3MT_CN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_3MT_CN2.FormattingEnabled = True
        Me.box_3MT_CN2.Location = New System.Drawing.Point(41, 72)
        Me.box_3MT_CN2.Name = "box_3MT_CN2"
        Me.box_3MT_CN2.Size = New System.Drawing.Size(120, 26)
        Me.box_3MT_CN2.TabIndex = 9
        Me.box_3MT_CN2.Visible = False
        '
        'box_3MT_CN1
        '
        Me.box_3MT_CN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_3MT_CN1.FormattingEnabled = True
        Me.box_3MT_CN1.Location = New System.Drawing.Point(41, 47)
        Me.box_3MT_CN1.Name = "box_3MT_CN1"
        Me.box_3MT_CN1.Size = New System.Drawing.Size(120, 26)
        Me.box_3MT_CN1.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 50)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 18)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "(#1):"
        '
        'gBox_B
        '
        Me.gBox_B.BackColor = System.Drawing.Color.Transparent
        Me.gBox_B.Controls.Add(Me.pBox_info_B_POH)
        Me.gBox_B.Controls.Add(Me.ck_IHEOHB)
        Me.gBox_B.Controls.Add(Me.ud_B_IHEOH)
        Me.gBox_B.Controls.Add(Me.ud_B_Q)
        Me.gBox_B.Controls.Add(Me.lbl_QB)
        Me.gBox_B.Controls.Add(Me.ck_B_DOT)
        Me.gBox_B.Controls.Add(Me.ck_B_C2)
        Me.gBox_B.Controls.Add(Me.lbl_DOTB)
        Me.gBox_B.Controls.Add(Me.ud_B_DOT)
        Me.gBox_B.Controls.Add(Me.lbl_CNameB)
        Me.gBox_B.Controls.Add(Me.lbl_FB)
        Me.gBox_B.Controls.Add(Me.lbl_VSB)
        Me.gBox_B.Controls.Add(Me.lbl_FSB)
        Me.gBox_B.Controls.Add(Me.ud_B_EvOH)
        Me.gBox_B.Controls.Add(Me.lbl_EvOHB)
        Me.gBox_B.Controls.Add(Me.ud_B_POH)
        Me.gBox_B.Controls.Add(Me.lbl_POHB)
        Me.gBox_B.Controls.Add(Me.ud_B_t0)
        Me.gBox_B.Controls.Add(Me.lbl_t0B)
        Me.gBox_B.Controls.Add(Me.ud_B_F1)
        Me.gBox_B.Controls.Add(Me.ud_B_VS2)
        Me.gBox_B.Controls.Add(Me.ud_B_VS1)
        Me.gBox_B.Controls.Add(Me.ud_B_FS2)
        Me.gBox_B.Controls.Add(Me.ud_B_FS1)
        Me.gBox_B.Controls.Add(Me.Label37)
        Me.gBox_B.Controls.Add(Me.box_B_CN2)
        Me.gBox_B.Controls.Add(Me.box_B_CN1)
        Me.gBox_B.Controls.Add(Me.Label38)
        Me.gBox_B.Controls.Add(Me.ud_B_F2)
        Me.gBox_B.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gBox_B.ForeColor = System.Drawing.Color.Black
        Me.gBox_B.Location = New System.Drawing.Point(6, 323)
        Me.gBox_B.Name = "gBox_B"
        Me.gBox_B.Size = New System.Drawing.Size(430, 210)
        Me.gBox_B.TabIndex = 35
        Me.gBox_B.TabStop = False
        Me.gBox_B.Text = "Low Temperature (Booster)"
        Me.gBox_B.Visible = False
        '
        'pBox_info_B_POH
        '
        Me.pBox_info_B_POH.BackColor = System.Drawing.Color.White
        Me.pBox_info_B_POH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_info_B_POH.ErrorImage = CType(resources.GetObject("pBox_info_B_POH.ErrorImage"), System.Drawing.Image)
        Me.pBox_info_B_POH.Image = CType(resources.GetObject("pBox_info_B_POH.Image"), System.Drawing.Image)
        Me.pBox_info_B_POH.InitialImage = CType(resources.GetObject("pBox_info_B_POH.InitialImage"), System.Drawing.Image)
        Me.pBox_info_B_POH.Location = New System.Drawing.Point(149, 156)
        Me.pBox_info_B_POH.Name = "pBox_info_B_POH"
        Me.pBox_info_B_POH.Size = New System.Drawing.Size(23, 23)
        Me.pBox_info_B_POH.TabIndex = 99
        Me.pBox_info_B_POH.TabStop = False
        Me.pBox_info_B_POH.Visible = False
        '
        'ck_IHEOHB
        '
        Me.ck_IHEOHB.AutoSize = True
        Me.ck_IHEOHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_IHEOHB.Location = New System.Drawing.Point(9, 181)
        Me.ck_IHEOHB.Name = "ck_IHEOHB"
        Me.ck_IHEOHB.Size = New System.Drawing.Size(193, 22)
        Me.ck_IHEOHB.TabIndex = 43
        Me.ck_IHEOHB.Text = "Internal Superheating [K]:"
        Me.ck_IHEOHB.UseVisualStyleBackColor = True
        '
        'ud_B_IHEOH
        '
        Me.ud_B_IHEOH.DecimalPlaces = 1
        Me.ud_B_IHEOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_IHEOH.Location = New System.Drawing.Point(177, 181)
        Me.ud_B_IHEOH.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.ud_B_IHEOH.Name = "ud_B_IHEOH"
        Me.ud_B_IHEOH.Size = New System.Drawing.Size(57, 24)
        Me.ud_B_IHEOH.TabIndex = 41
        '
        'ud_B_Q
        '
        Me.ud_B_Q.DecimalPlaces = 2
        Me.ud_B_Q.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_Q.Location = New System.Drawing.Point(258, 133)
        Me.ud_B_Q.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.ud_B_Q.Name = "ud_B_Q"
        Me.ud_B_Q.Size = New System.Drawing.Size(151, 24)
        Me.ud_B_Q.TabIndex = 39
        Me.ud_B_Q.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_B_Q.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_QB
        '
        Me.lbl_QB.AutoSize = True
        Me.lbl_QB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_QB.Location = New System.Drawing.Point(242, 111)
        Me.lbl_QB.Name = "lbl_QB"
        Me.lbl_QB.Size = New System.Drawing.Size(191, 18)
        Me.lbl_QB.TabIndex = 39
        Me.lbl_QB.Text = "Refrigerating Capacity [kW]:"
        '
        'ck_B_DOT
        '
        Me.ck_B_DOT.AutoSize = True
        Me.ck_B_DOT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_B_DOT.Location = New System.Drawing.Point(246, 159)
        Me.ck_B_DOT.Name = "ck_B_DOT"
        Me.ck_B_DOT.Size = New System.Drawing.Size(156, 22)
        Me.ck_B_DOT.TabIndex = 38
        Me.ck_B_DOT.Text = "Add Desuperheater"
        Me.ck_B_DOT.UseVisualStyleBackColor = True
        '
        'ck_B_C2
        '
        Me.ck_B_C2.AutoSize = True
        Me.ck_B_C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_B_C2.Location = New System.Drawing.Point(43, 77)
        Me.ck_B_C2.Name = "ck_B_C2"
        Me.ck_B_C2.Size = New System.Drawing.Size(18, 17)
        Me.ck_B_C2.TabIndex = 8
        Me.ck_B_C2.UseVisualStyleBackColor = True
        '
        'lbl_DOTB
        '
        Me.lbl_DOTB.AutoSize = True
        Me.lbl_DOTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_DOTB.Location = New System.Drawing.Point(243, 182)
        Me.lbl_DOTB.Name = "lbl_DOTB"
        Me.lbl_DOTB.Size = New System.Drawing.Size(163, 18)
        Me.lbl_DOTB.TabIndex = 37
        Me.lbl_DOTB.Text = "Outlet temperature [°C]:"
        Me.lbl_DOTB.Visible = False
        '
        'ud_B_DOT
        '
        Me.ud_B_DOT.DecimalPlaces = 1
        Me.ud_B_DOT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_DOT.Location = New System.Drawing.Point(380, 180)
        Me.ud_B_DOT.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.ud_B_DOT.Name = "ud_B_DOT"
        Me.ud_B_DOT.Size = New System.Drawing.Size(44, 24)
        Me.ud_B_DOT.TabIndex = 36
        Me.ud_B_DOT.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_B_DOT.Visible = False
        '
        'lbl_CNameB
        '
        Me.lbl_CNameB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_CNameB.Location = New System.Drawing.Point(41, 18)
        Me.lbl_CNameB.Name = "lbl_CNameB"
        Me.lbl_CNameB.Size = New System.Drawing.Size(125, 26)
        Me.lbl_CNameB.TabIndex = 32
        Me.lbl_CNameB.Text = "Compressor Name"
        Me.lbl_CNameB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_FB
        '
        Me.lbl_FB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_FB.Location = New System.Drawing.Point(325, 14)
        Me.lbl_FB.Name = "lbl_FB"
        Me.lbl_FB.Size = New System.Drawing.Size(76, 30)
        Me.lbl_FB.TabIndex = 31
        Me.lbl_FB.Text = "Frequency" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Hz]"
        Me.lbl_FB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_VSB
        '
        Me.lbl_VSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_VSB.Location = New System.Drawing.Point(259, 14)
        Me.lbl_VSB.Name = "lbl_VSB"
        Me.lbl_VSB.Size = New System.Drawing.Size(57, 33)
        Me.lbl_VSB.TabIndex = 30
        Me.lbl_VSB.Text = "Variable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_VSB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_FSB
        '
        Me.lbl_FSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_FSB.Location = New System.Drawing.Point(177, 15)
        Me.lbl_FSB.Name = "lbl_FSB"
        Me.lbl_FSB.Size = New System.Drawing.Size(58, 31)
        Me.lbl_FSB.TabIndex = 29
        Me.lbl_FSB.Text = "Fixed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_FSB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_B_EvOH
        '
        Me.ud_B_EvOH.DecimalPlaces = 1
        Me.ud_B_EvOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_EvOH.Location = New System.Drawing.Point(177, 133)
        Me.ud_B_EvOH.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_B_EvOH.Name = "ud_B_EvOH"
        Me.ud_B_EvOH.Size = New System.Drawing.Size(57, 24)
        Me.ud_B_EvOH.TabIndex = 22
        Me.ud_B_EvOH.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_EvOHB
        '
        Me.lbl_EvOHB.AutoSize = True
        Me.lbl_EvOHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_EvOHB.Location = New System.Drawing.Point(6, 135)
        Me.lbl_EvOHB.Name = "lbl_EvOHB"
        Me.lbl_EvOHB.Size = New System.Drawing.Size(197, 18)
        Me.lbl_EvOHB.TabIndex = 21
        Me.lbl_EvOHB.Text = "Evaporator Superheating [K]:"
        '
        'ud_B_POH
        '
        Me.ud_B_POH.DecimalPlaces = 1
        Me.ud_B_POH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_POH.Location = New System.Drawing.Point(177, 157)
        Me.ud_B_POH.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_B_POH.Name = "ud_B_POH"
        Me.ud_B_POH.Size = New System.Drawing.Size(57, 24)
        Me.ud_B_POH.TabIndex = 20
        Me.ud_B_POH.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lbl_POHB
        '
        Me.lbl_POHB.AutoSize = True
        Me.lbl_POHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_POHB.Location = New System.Drawing.Point(6, 159)
        Me.lbl_POHB.Name = "lbl_POHB"
        Me.lbl_POHB.Size = New System.Drawing.Size(164, 18)
        Me.lbl_POHB.TabIndex = 19
        Me.lbl_POHB.Text = "Piping Superheating [K]:"
        '
        'ud_B_t0
        '
        Me.ud_B_t0.DecimalPlaces = 1
        Me.ud_B_t0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_t0.Location = New System.Drawing.Point(177, 109)
        Me.ud_B_t0.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_B_t0.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_B_t0.Name = "ud_B_t0"
        Me.ud_B_t0.Size = New System.Drawing.Size(57, 24)
        Me.ud_B_t0.TabIndex = 18
        Me.ud_B_t0.Value = New Decimal(New Integer() {30, 0, 0, -2147483648})
        '
        'lbl_t0B
        '
        Me.lbl_t0B.AutoSize = True
        Me.lbl_t0B.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_t0B.Location = New System.Drawing.Point(6, 111)
        Me.lbl_t0B.Name = "lbl_t0B"
        Me.lbl_t0B.Size = New System.Drawing.Size(202, 18)
        Me.lbl_t0B.TabIndex = 17
        Me.lbl_t0B.Text = "Evaporating temperature [°C]:"
        '
        'ud_B_F1
        '
        Me.ud_B_F1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_F1.Location = New System.Drawing.Point(332, 48)
        Me.ud_B_F1.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_B_F1.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_B_F1.Name = "ud_B_F1"
        Me.ud_B_F1.Size = New System.Drawing.Size(60, 24)
        Me.ud_B_F1.TabIndex = 15
        Me.ud_B_F1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'ud_B_VS2
        '
        Me.ud_B_VS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_VS2.Location = New System.Drawing.Point(259, 72)
        Me.ud_B_VS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_B_VS2.Name = "ud_B_VS2"
        Me.ud_B_VS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_B_VS2.TabIndex = 14
        Me.ud_B_VS2.Visible = False
        '
        'ud_B_VS1
        '
        Me.ud_B_VS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_VS1.Location = New System.Drawing.Point(259, 48)
        Me.ud_B_VS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_B_VS1.Name = "ud_B_VS1"
        Me.ud_B_VS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_B_VS1.TabIndex = 13
        '
        'ud_B_FS2
        '
        Me.ud_B_FS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_FS2.Location = New System.Drawing.Point(177, 72)
        Me.ud_B_FS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_B_FS2.Name = "ud_B_FS2"
        Me.ud_B_FS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_B_FS2.TabIndex = 12
        Me.ud_B_FS2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_B_FS2.Visible = False
        '
        'ud_B_FS1
        '
        Me.ud_B_FS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_FS1.Location = New System.Drawing.Point(177, 48)
        Me.ud_B_FS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_B_FS1.Name = "ud_B_FS1"
        Me.ud_B_FS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_B_FS1.TabIndex = 11
        Me.ud_B_FS1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label37.Location = New System.Drawing.Point(6, 74)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(38, 18)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "(#2):"
        '
        'box_B_CN2
        '
        Me.box_B_CN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_B_CN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.box_B_CN2.FormattingEnabled = True
        Me.box_B_CN2.Location = New System.Drawing.Point(41, 72)
        Me.box_B_CN2.Name = "box_B_CN2"
        Me.box_B_CN2.Size = New System.Drawing.Size(120, 26)
        Me.box_B_CN2.TabIndex = 9
        Me.box_B_CN2.Visible = False
        '
        'box_B_CN1
        '
        Me.box_B_CN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_B_CN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.box_B_CN1.FormattingEnabled = True
        Me.box_B_CN1.Location = New System.Drawing.Point(41, 47)
        Me.box_B_CN1.Name = "box_B_CN1"
        Me.box_B_CN1.Size = New System.Drawing.Size(120, 26)
        Me.box_B_CN1.TabIndex = 6
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label38.Location = New System.Drawing.Point(6, 50)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(38, 18)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "(#1):"
        '
        'ud_B_F2
        '
        Me.ud_B_F2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_B_F2.Location = New System.Drawing.Point(332, 72)
        Me.ud_B_F2.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_B_F2.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_B_F2.Name = "ud_B_F2"
        Me.ud_B_F2.Size = New System.Drawing.Size(60, 24)
        Me.ud_B_F2.TabIndex = 16
        Me.ud_B_F2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_B_F2.Visible = False
        '
        'gBox_E
        '
        Me.gBox_E.BackColor = System.Drawing.Color.Transparent
        Me.gBox_E.Controls.Add(Me.ud_E_tambEcoON)
        Me.gBox_E.Controls.Add(Me.lbl_TambEcoON)
        Me.gBox_E.Controls.Add(Me.lbl_VSE)
        Me.gBox_E.Controls.Add(Me.ud_E_VS2)
        Me.gBox_E.Controls.Add(Me.ud_E_VS1)
        Me.gBox_E.Controls.Add(Me.lbl_CapaE)
        Me.gBox_E.Controls.Add(Me.ud_E_Capa2)
        Me.gBox_E.Controls.Add(Me.ud_E_Capa1)
        Me.gBox_E.Controls.Add(Me.Label32)
        Me.gBox_E.Controls.Add(Me.ck_E_CapaFlex)
        Me.gBox_E.Controls.Add(Me.ud_E_step2)
        Me.gBox_E.Controls.Add(Me.ud_E_step1)
        Me.gBox_E.Controls.Add(Me.lbl_IHEOHE)
        Me.gBox_E.Controls.Add(Me.ud_E_IHEOH)
        Me.gBox_E.Controls.Add(Me.ck_E_IHEOH)
        Me.gBox_E.Controls.Add(Me.lbl_ACpt)
        Me.gBox_E.Controls.Add(Me.lbl_QAC)
        Me.gBox_E.Controls.Add(Me.ud_E_QAC)
        Me.gBox_E.Controls.Add(Me.ck_AC)
        Me.gBox_E.Controls.Add(Me.ck_E_C2)
        Me.gBox_E.Controls.Add(Me.lbl_CNameE)
        Me.gBox_E.Controls.Add(Me.lbl_FE)
        Me.gBox_E.Controls.Add(Me.lbl_FSE)
        Me.gBox_E.Controls.Add(Me.ud_E_POH)
        Me.gBox_E.Controls.Add(Me.lbl_POHE)
        Me.gBox_E.Controls.Add(Me.ud_E_F2)
        Me.gBox_E.Controls.Add(Me.ud_E_F1)
        Me.gBox_E.Controls.Add(Me.ud_E_FS2)
        Me.gBox_E.Controls.Add(Me.ud_E_FS1)
        Me.gBox_E.Controls.Add(Me.Label50)
        Me.gBox_E.Controls.Add(Me.box_E_CN2)
        Me.gBox_E.Controls.Add(Me.box_E_CN1)
        Me.gBox_E.Controls.Add(Me.Label51)
        Me.gBox_E.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gBox_E.ForeColor = System.Drawing.Color.Black
        Me.gBox_E.Location = New System.Drawing.Point(443, 138)
        Me.gBox_E.Name = "gBox_E"
        Me.gBox_E.Size = New System.Drawing.Size(430, 186)
        Me.gBox_E.TabIndex = 36
        Me.gBox_E.TabStop = False
        Me.gBox_E.Text = "Eco (Flash Gas Parallel Compressors)"
        Me.gBox_E.Visible = False
        '
        'ud_E_tambEcoON
        '
        Me.ud_E_tambEcoON.DecimalPlaces = 1
        Me.ud_E_tambEcoON.Enabled = False
        Me.ud_E_tambEcoON.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_tambEcoON.Location = New System.Drawing.Point(371, 108)
        Me.ud_E_tambEcoON.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_E_tambEcoON.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_E_tambEcoON.Name = "ud_E_tambEcoON"
        Me.ud_E_tambEcoON.Size = New System.Drawing.Size(53, 24)
        Me.ud_E_tambEcoON.TabIndex = 58
        Me.ud_E_tambEcoON.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ud_E_tambEcoON.Visible = False
        '
        'lbl_TambEcoON
        '
        Me.lbl_TambEcoON.AutoSize = True
        Me.lbl_TambEcoON.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
    End Sub
End Class
