Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    'NOTE: L'annotazione che segue è richiesta da Progettazione Windows Form
    'Può essere modificato nella schermata di Progettazione Windows Form.  
    'Non modificarlo mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.lbl_TambEcoON.Location = New System.Drawing.Point(243, 111)
        Me.lbl_TambEcoON.Name = "lbl_TambEcoON"
        Me.lbl_TambEcoON.Size = New System.Drawing.Size(137, 18)
        Me.lbl_TambEcoON.TabIndex = 57
        Me.lbl_TambEcoON.Text = "Tamb Eco ON [°C]:"
        Me.lbl_TambEcoON.Visible = False
        '
        'lbl_VSE
        '
        Me.lbl_VSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_VSE.Location = New System.Drawing.Point(259, 13)
        Me.lbl_VSE.Name = "lbl_VSE"
        Me.lbl_VSE.Size = New System.Drawing.Size(57, 32)
        Me.lbl_VSE.TabIndex = 30
        Me.lbl_VSE.Text = "Variable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_VSE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_E_VS2
        '
        Me.ud_E_VS2.BackColor = System.Drawing.SystemColors.Window
        Me.ud_E_VS2.Enabled = False
        Me.ud_E_VS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_VS2.Location = New System.Drawing.Point(259, 73)
        Me.ud_E_VS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_VS2.Name = "ud_E_VS2"
        Me.ud_E_VS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_E_VS2.TabIndex = 14
        Me.ud_E_VS2.Visible = False
        '
        'ud_E_VS1
        '
        Me.ud_E_VS1.BackColor = System.Drawing.SystemColors.Window
        Me.ud_E_VS1.Enabled = False
        Me.ud_E_VS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_VS1.Location = New System.Drawing.Point(259, 48)
        Me.ud_E_VS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_VS1.Name = "ud_E_VS1"
        Me.ud_E_VS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_E_VS1.TabIndex = 13
        '
        'lbl_CapaE
        '
        Me.lbl_CapaE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_CapaE.Location = New System.Drawing.Point(212, 14)
        Me.lbl_CapaE.Name = "lbl_CapaE"
        Me.lbl_CapaE.Size = New System.Drawing.Size(57, 32)
        Me.lbl_CapaE.TabIndex = 56
        Me.lbl_CapaE.Text = "Variable capacity"
        Me.lbl_CapaE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_CapaE.Visible = False
        '
        'ud_E_Capa2
        '
        Me.ud_E_Capa2.Enabled = False
        Me.ud_E_Capa2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_Capa2.Location = New System.Drawing.Point(220, 73)
        Me.ud_E_Capa2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_Capa2.Name = "ud_E_Capa2"
        Me.ud_E_Capa2.Size = New System.Drawing.Size(45, 24)
        Me.ud_E_Capa2.TabIndex = 55
        Me.ud_E_Capa2.Visible = False
        '
        'ud_E_Capa1
        '
        Me.ud_E_Capa1.Enabled = False
        Me.ud_E_Capa1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_Capa1.Location = New System.Drawing.Point(220, 48)
        Me.ud_E_Capa1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_Capa1.Name = "ud_E_Capa1"
        Me.ud_E_Capa1.Size = New System.Drawing.Size(45, 24)
        Me.ud_E_Capa1.TabIndex = 54
        Me.ud_E_Capa1.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label32.Location = New System.Drawing.Point(317, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(67, 18)
        Me.Label32.TabIndex = 53
        Me.Label32.Text = "Cap step"
        Me.Label32.Visible = False
        '
        'ck_E_CapaFlex
        '
        Me.ck_E_CapaFlex.AutoSize = True
        Me.ck_E_CapaFlex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_E_CapaFlex.Location = New System.Drawing.Point(340, 31)
        Me.ck_E_CapaFlex.Name = "ck_E_CapaFlex"
        Me.ck_E_CapaFlex.Size = New System.Drawing.Size(18, 17)
        Me.ck_E_CapaFlex.TabIndex = 52
        Me.ck_E_CapaFlex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ck_E_CapaFlex.UseVisualStyleBackColor = True
        Me.ck_E_CapaFlex.Visible = False
        '
        'ud_E_step2
        '
        Me.ud_E_step2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_step2.Location = New System.Drawing.Point(327, 73)
        Me.ud_E_step2.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ud_E_step2.Name = "ud_E_step2"
        Me.ud_E_step2.Size = New System.Drawing.Size(45, 24)
        Me.ud_E_step2.TabIndex = 51
        Me.ud_E_step2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_E_step2.Visible = False
        '
        'ud_E_step1
        '
        Me.ud_E_step1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_step1.Location = New System.Drawing.Point(327, 48)
        Me.ud_E_step1.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ud_E_step1.Name = "ud_E_step1"
        Me.ud_E_step1.Size = New System.Drawing.Size(45, 24)
        Me.ud_E_step1.TabIndex = 50
        Me.ud_E_step1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_E_step1.Visible = False
        '
        'lbl_IHEOHE
        '
        Me.lbl_IHEOHE.AutoSize = True
        Me.lbl_IHEOHE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_IHEOHE.Location = New System.Drawing.Point(243, 159)
        Me.lbl_IHEOHE.Name = "lbl_IHEOHE"
        Me.lbl_IHEOHE.Size = New System.Drawing.Size(106, 18)
        Me.lbl_IHEOHE.TabIndex = 49
        Me.lbl_IHEOHE.Text = "Internal SH [K]:"
        Me.lbl_IHEOHE.Visible = False
        '
        'ud_E_IHEOH
        '
        Me.ud_E_IHEOH.DecimalPlaces = 1
        Me.ud_E_IHEOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_IHEOH.Location = New System.Drawing.Point(371, 157)
        Me.ud_E_IHEOH.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_E_IHEOH.Name = "ud_E_IHEOH"
        Me.ud_E_IHEOH.Size = New System.Drawing.Size(53, 24)
        Me.ud_E_IHEOH.TabIndex = 48
        Me.ud_E_IHEOH.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_E_IHEOH.Visible = False
        '
        'ck_E_IHEOH
        '
        Me.ck_E_IHEOH.AutoSize = True
        Me.ck_E_IHEOH.Enabled = False
        Me.ck_E_IHEOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_E_IHEOH.Location = New System.Drawing.Point(246, 134)
        Me.ck_E_IHEOH.Name = "ck_E_IHEOH"
        Me.ck_E_IHEOH.Size = New System.Drawing.Size(195, 22)
        Me.ck_E_IHEOH.TabIndex = 47
        Me.ck_E_IHEOH.Text = "Add Eco Heat Exchanger"
        Me.ck_E_IHEOH.UseVisualStyleBackColor = True
        '
        'lbl_ACpt
        '
        Me.lbl_ACpt.AutoSize = True
        Me.lbl_ACpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_ACpt.Location = New System.Drawing.Point(134, 135)
        Me.lbl_ACpt.Name = "lbl_ACpt"
        Me.lbl_ACpt.Size = New System.Drawing.Size(114, 18)
        Me.lbl_ACpt.TabIndex = 38
        Me.lbl_ACpt.Text = "43,0 bar / 8,2 °C"
        Me.lbl_ACpt.Visible = False
        '
        'lbl_QAC
        '
        Me.lbl_QAC.AutoSize = True
        Me.lbl_QAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_QAC.Location = New System.Drawing.Point(5, 159)
        Me.lbl_QAC.Name = "lbl_QAC"
        Me.lbl_QAC.Size = New System.Drawing.Size(163, 18)
        Me.lbl_QAC.TabIndex = 37
        Me.lbl_QAC.Text = "A/C Ref. Capacity [kW]:"
        Me.lbl_QAC.Visible = False
        '
        'ud_E_QAC
        '
        Me.ud_E_QAC.DecimalPlaces = 2
        Me.ud_E_QAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_QAC.Location = New System.Drawing.Point(167, 157)
        Me.ud_E_QAC.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_QAC.Name = "ud_E_QAC"
        Me.ud_E_QAC.Size = New System.Drawing.Size(58, 24)
        Me.ud_E_QAC.TabIndex = 36
        Me.ud_E_QAC.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Me.ud_E_QAC.Visible = False
        '
        'ck_AC
        '
        Me.ck_AC.AutoSize = True
        Me.ck_AC.Enabled = False
        Me.ck_AC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_AC.Location = New System.Drawing.Point(8, 134)
        Me.ck_AC.Name = "ck_AC"
        Me.ck_AC.Size = New System.Drawing.Size(160, 22)
        Me.ck_AC.TabIndex = 33
        Me.ck_AC.Text = "Add A/C Evaporator"
        Me.ck_AC.UseVisualStyleBackColor = True
        '
        'ck_E_C2
        '
        Me.ck_E_C2.AutoSize = True
        Me.ck_E_C2.Location = New System.Drawing.Point(43, 77)
        Me.ck_E_C2.Name = "ck_E_C2"
        Me.ck_E_C2.Size = New System.Drawing.Size(18, 17)
        Me.ck_E_C2.TabIndex = 8
        Me.ck_E_C2.UseVisualStyleBackColor = True
        Me.ck_E_C2.Visible = False
        '
        'lbl_CNameE
        '
        Me.lbl_CNameE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_CNameE.Location = New System.Drawing.Point(41, 18)
        Me.lbl_CNameE.Name = "lbl_CNameE"
        Me.lbl_CNameE.Size = New System.Drawing.Size(125, 26)
        Me.lbl_CNameE.TabIndex = 32
        Me.lbl_CNameE.Text = "Compressor Name"
        Me.lbl_CNameE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_FE
        '
        Me.lbl_FE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_FE.Location = New System.Drawing.Point(321, 10)
        Me.lbl_FE.Name = "lbl_FE"
        Me.lbl_FE.Size = New System.Drawing.Size(82, 35)
        Me.lbl_FE.TabIndex = 31
        Me.lbl_FE.Text = "Max" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "frequency"
        Me.lbl_FE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_FSE
        '
        Me.lbl_FSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_FSE.Location = New System.Drawing.Point(178, 15)
        Me.lbl_FSE.Name = "lbl_FSE"
        Me.lbl_FSE.Size = New System.Drawing.Size(58, 31)
        Me.lbl_FSE.TabIndex = 29
        Me.lbl_FSE.Text = "Fixed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speed"
        Me.lbl_FSE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ud_E_POH
        '
        Me.ud_E_POH.DecimalPlaces = 1
        Me.ud_E_POH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_POH.Location = New System.Drawing.Point(167, 108)
        Me.ud_E_POH.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_E_POH.Name = "ud_E_POH"
        Me.ud_E_POH.Size = New System.Drawing.Size(58, 24)
        Me.ud_E_POH.TabIndex = 20
        Me.ud_E_POH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbl_POHE
        '
        Me.lbl_POHE.AutoSize = True
        Me.lbl_POHE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_POHE.Location = New System.Drawing.Point(5, 111)
        Me.lbl_POHE.Name = "lbl_POHE"
        Me.lbl_POHE.Size = New System.Drawing.Size(164, 18)
        Me.lbl_POHE.TabIndex = 19
        Me.lbl_POHE.Text = "Piping Superheating [K]:"
        '
        'ud_E_F2
        '
        Me.ud_E_F2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_F2.Location = New System.Drawing.Point(332, 73)
        Me.ud_E_F2.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_E_F2.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_E_F2.Name = "ud_E_F2"
        Me.ud_E_F2.Size = New System.Drawing.Size(60, 24)
        Me.ud_E_F2.TabIndex = 16
        Me.ud_E_F2.Value = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_E_F2.Visible = False
        '
        'ud_E_F1
        '
        Me.ud_E_F1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_F1.Location = New System.Drawing.Point(332, 48)
        Me.ud_E_F1.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.ud_E_F1.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_E_F1.Name = "ud_E_F1"
        Me.ud_E_F1.Size = New System.Drawing.Size(60, 24)
        Me.ud_E_F1.TabIndex = 15
        Me.ud_E_F1.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'ud_E_FS2
        '
        Me.ud_E_FS2.Enabled = False
        Me.ud_E_FS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_FS2.Location = New System.Drawing.Point(179, 73)
        Me.ud_E_FS2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_FS2.Name = "ud_E_FS2"
        Me.ud_E_FS2.Size = New System.Drawing.Size(60, 24)
        Me.ud_E_FS2.TabIndex = 12
        Me.ud_E_FS2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_E_FS2.Visible = False
        '
        'ud_E_FS1
        '
        Me.ud_E_FS1.Enabled = False
        Me.ud_E_FS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_E_FS1.Location = New System.Drawing.Point(179, 48)
        Me.ud_E_FS1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_E_FS1.Name = "ud_E_FS1"
        Me.ud_E_FS1.Size = New System.Drawing.Size(60, 24)
        Me.ud_E_FS1.TabIndex = 11
        Me.ud_E_FS1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label50.Location = New System.Drawing.Point(6, 74)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(38, 18)
        Me.Label50.TabIndex = 10
        Me.Label50.Text = "(#2):"
        Me.Label50.Visible = False
        '
        'box_E_CN2
        '
        Me.box_E_CN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_E_CN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.box_E_CN2.FormattingEnabled = True
        Me.box_E_CN2.Location = New System.Drawing.Point(41, 72)
        Me.box_E_CN2.Name = "box_E_CN2"
        Me.box_E_CN2.Size = New System.Drawing.Size(120, 26)
        Me.box_E_CN2.TabIndex = 9
        Me.box_E_CN2.Visible = False
        '
        'box_E_CN1
        '
        Me.box_E_CN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_E_CN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.box_E_CN1.FormattingEnabled = True
        Me.box_E_CN1.Location = New System.Drawing.Point(41, 47)
        Me.box_E_CN1.Name = "box_E_CN1"
        Me.box_E_CN1.Size = New System.Drawing.Size(120, 26)
        Me.box_E_CN1.TabIndex = 6
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label51.Location = New System.Drawing.Point(6, 50)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(38, 18)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "(#1):"
        '
        'ck_FGBIHE
        '
        Me.ck_FGBIHE.AutoSize = True
        Me.ck_FGBIHE.Enabled = False
        Me.ck_FGBIHE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_FGBIHE.Location = New System.Drawing.Point(9, 90)
        Me.ck_FGBIHE.Name = "ck_FGBIHE"
        Me.ck_FGBIHE.Size = New System.Drawing.Size(199, 22)
        Me.ck_FGBIHE.TabIndex = 39
        Me.ck_FGBIHE.Text = "Add FGB Heat Exchanger"
        Me.ck_FGBIHE.UseVisualStyleBackColor = True
        '
        'ud_FgbOH
        '
        Me.ud_FgbOH.DecimalPlaces = 1
        Me.ud_FgbOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_FgbOH.Location = New System.Drawing.Point(223, 114)
        Me.ud_FgbOH.Name = "ud_FgbOH"
        Me.ud_FgbOH.Size = New System.Drawing.Size(60, 24)
        Me.ud_FgbOH.TabIndex = 35
        Me.ud_FgbOH.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_FgbOH.Visible = False
        '
        'lbl_FgbOH
        '
        Me.lbl_FgbOH.AutoSize = True
        Me.lbl_FgbOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_FgbOH.Location = New System.Drawing.Point(7, 116)
        Me.lbl_FgbOH.Name = "lbl_FgbOH"
        Me.lbl_FgbOH.Size = New System.Drawing.Size(171, 18)
        Me.lbl_FgbOH.TabIndex = 34
        Me.lbl_FgbOH.Text = "Internal Superheating [K]:"
        Me.lbl_FgbOH.Visible = False
        '
        'tabC
        '
        Me.tabC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabC.Controls.Add(Me.tabInput)
        Me.tabC.Controls.Add(Me.tabSelection)
        Me.tabC.Controls.Add(Me.tabOutput)
        Me.tabC.Controls.Add(Me.tabSeasResults)
        Me.tabC.Location = New System.Drawing.Point(3, 27)
        Me.tabC.Name = "tabC"
        Me.tabC.SelectedIndex = 0
        Me.tabC.Size = New System.Drawing.Size(1335, 738)
        Me.tabC.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabC.TabIndex = 38
        '
        'tabInput
        '
        Me.tabInput.AutoScroll = True
        Me.tabInput.BackColor = System.Drawing.Color.White
        Me.tabInput.Controls.Add(Me.GroupBox1)
        Me.tabInput.Controls.Add(Me.tab_Seasonal)
        Me.tabInput.Controls.Add(Me.lbl_PIdiagram)
        Me.tabInput.Controls.Add(Me.lbl_appEnvelope)
        Me.tabInput.Controls.Add(Me.pBox_AppEnvelope)
        Me.tabInput.Controls.Add(Me.gBox_GCooler)
        Me.tabInput.Controls.Add(Me.gBox_FGas)
        Me.tabInput.Controls.Add(Me.gBox_PSupply)
        Me.tabInput.Controls.Add(Me.gBox_1MT)
        Me.tabInput.Controls.Add(Me.pBox_System)
        Me.tabInput.Controls.Add(Me.ck_3MT)
        Me.tabInput.Controls.Add(Me.gBox_3MT)
        Me.tabInput.Controls.Add(Me.gBox_E)
        Me.tabInput.Controls.Add(Me.ck_2MT)
        Me.tabInput.Controls.Add(Me.gBox_2MT)
        Me.tabInput.Controls.Add(Me.gBox_B)
        Me.tabInput.Location = New System.Drawing.Point(4, 27)
        Me.tabInput.Name = "tabInput"
        Me.tabInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInput.Size = New System.Drawing.Size(1327, 707)
        Me.tabInput.TabIndex = 0
        Me.tabInput.Text = "System"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.opt_TK)
        Me.GroupBox1.Controls.Add(Me.opt_SK)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(225, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 53)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Operating Mode"
        '
        'opt_TK
        '
        Me.opt_TK.AutoSize = True
        Me.opt_TK.Checked = True
        Me.opt_TK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_TK.Location = New System.Drawing.Point(27, 23)
        Me.opt_TK.Name = "opt_TK"
        Me.opt_TK.Size = New System.Drawing.Size(109, 22)
        Me.opt_TK.TabIndex = 39
        Me.opt_TK.TabStop = True
        Me.opt_TK.Text = "Transcritical"
        Me.opt_TK.UseVisualStyleBackColor = True
        '
        'opt_SK
        '
        Me.opt_SK.AutoSize = True
        Me.opt_SK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_SK.Location = New System.Drawing.Point(123, 23)
        Me.opt_SK.Name = "opt_SK"
        Me.opt_SK.Size = New System.Drawing.Size(97, 22)
        Me.opt_SK.TabIndex = 40
        Me.opt_SK.Text = "Subcritical"
        Me.opt_SK.UseVisualStyleBackColor = True
        '
        'tab_Seasonal
        '
        Me.tab_Seasonal.Controls.Add(Me.tab_PI)
        Me.tab_Seasonal.Controls.Add(Me.Tab_SeasCalc)
        Me.tab_Seasonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tab_Seasonal.Location = New System.Drawing.Point(879, 3)
        Me.tab_Seasonal.Name = "tab_Seasonal"
        Me.tab_Seasonal.SelectedIndex = 0
        Me.tab_Seasonal.Size = New System.Drawing.Size(430, 700)
        Me.tab_Seasonal.TabIndex = 45
        Me.tab_Seasonal.Visible = False
        '
        'tab_PI
        '
        Me.tab_PI.Location = New System.Drawing.Point(4, 27)
        Me.tab_PI.Name = "tab_PI"
        Me.tab_PI.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_PI.Size = New System.Drawing.Size(422, 669)
        Me.tab_PI.TabIndex = 0
        Me.tab_PI.Text = "P&I Diagram"
        Me.tab_PI.UseVisualStyleBackColor = True
        '
        'Tab_SeasCalc
        '
        Me.Tab_SeasCalc.Controls.Add(Me.ck_ControlStrategy)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_SeasSettings)
        Me.Tab_SeasCalc.Controls.Add(Me.pBox_Seasonaldescription2)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_P3)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_p3)
        Me.Tab_SeasCalc.Controls.Add(Me.pBox_infoSeasonal)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_weatherSource)
        Me.Tab_SeasCalc.Controls.Add(Me.Tab_seasInput)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_TambStep)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_TambStep)
        Me.Tab_SeasCalc.Controls.Add(Me.pbar_Seasonal)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_scCond)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_apGC)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_apCond)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_scCond)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_apGC)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_apCond)
        Me.Tab_SeasCalc.Controls.Add(Me.box_refCity)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_refCity)
        Me.Tab_SeasCalc.Controls.Add(Me.Tseas_chart)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_T3)
        Me.Tab_SeasCalc.Controls.Add(Me.cmd_StartSeasCalc)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_T2)
        Me.Tab_SeasCalc.Controls.Add(Me.ud_T1)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_T2)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_T3)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_T1)
        Me.Tab_SeasCalc.Controls.Add(Me.lbl_ctrlHP)
        Me.Tab_SeasCalc.Location = New System.Drawing.Point(4, 27)
        Me.Tab_SeasCalc.Name = "Tab_SeasCalc"
        Me.Tab_SeasCalc.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_SeasCalc.Size = New System.Drawing.Size(422, 669)
        Me.Tab_SeasCalc.TabIndex = 1
        Me.Tab_SeasCalc.Text = "Seasonal Calculation"
        Me.Tab_SeasCalc.UseVisualStyleBackColor = True
        '
        'ck_ControlStrategy
        '
        Me.ck_ControlStrategy.AutoSize = True
        Me.ck_ControlStrategy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_ControlStrategy.Location = New System.Drawing.Point(10, 350)
        Me.ck_ControlStrategy.Name = "ck_ControlStrategy"
        Me.ck_ControlStrategy.Size = New System.Drawing.Size(194, 22)
        Me.ck_ControlStrategy.TabIndex = 99
        Me.ck_ControlStrategy.Text = "Custom Control Strategy"
        Me.ck_ControlStrategy.UseVisualStyleBackColor = True
        '
        'lbl_SeasSettings
        '
        Me.lbl_SeasSettings.AutoSize = True
        Me.lbl_SeasSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SeasSettings.Location = New System.Drawing.Point(310, 56)
        Me.lbl_SeasSettings.Name = "lbl_SeasSettings"
        Me.lbl_SeasSettings.Size = New System.Drawing.Size(139, 34)
        Me.lbl_SeasSettings.TabIndex = 98
        Me.lbl_SeasSettings.Text = "More  parameters  in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """Options > Settings"""
        Me.lbl_SeasSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pBox_Seasonaldescription2
        '
        Me.pBox_Seasonaldescription2.BackColor = System.Drawing.Color.White
        Me.pBox_Seasonaldescription2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_Seasonaldescription2.ErrorImage = CType(resources.GetObject("pBox_Seasonaldescription2.ErrorImage"), System.Drawing.Image)
        Me.pBox_Seasonaldescription2.Image = CType(resources.GetObject("pBox_Seasonaldescription2.Image"), System.Drawing.Image)
        Me.pBox_Seasonaldescription2.InitialImage = CType(resources.GetObject("pBox_Seasonaldescription2.InitialImage"), System.Drawing.Image)
        Me.pBox_Seasonaldescription2.Location = New System.Drawing.Point(105, 32)
        Me.pBox_Seasonaldescription2.Name = "pBox_Seasonaldescription2"
        Me.pBox_Seasonaldescription2.Size = New System.Drawing.Size(23, 23)
        Me.pBox_Seasonaldescription2.TabIndex = 97
        Me.pBox_Seasonaldescription2.TabStop = False
        Me.pBox_Seasonaldescription2.Visible = False
        '
        'ud_P3
        '
        Me.ud_P3.DecimalPlaces = 2
        Me.ud_P3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_P3.Location = New System.Drawing.Point(312, 397)
        Me.ud_P3.Maximum = New Decimal(New Integer() {140, 0, 0, 0})
        Me.ud_P3.Minimum = New Decimal(New Integer() {75, 0, 0, 0})
        Me.ud_P3.Name = "ud_P3"
        Me.ud_P3.Size = New System.Drawing.Size(100, 24)
        Me.ud_P3.TabIndex = 51
        Me.ud_P3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_P3.Value = New Decimal(New Integer() {75, 0, 0, 0})
        Me.ud_P3.Visible = False
        '
        'lbl_p3
        '
        Me.lbl_p3.AutoSize = True
        Me.lbl_p3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_p3.Location = New System.Drawing.Point(217, 399)
        Me.lbl_p3.Name = "lbl_p3"
        Me.lbl_p3.Size = New System.Drawing.Size(63, 18)
        Me.lbl_p3.TabIndex = 50
        Me.lbl_p3.Text = "P3 [bar]:"
        Me.lbl_p3.Visible = False
        '
        'pBox_infoSeasonal
        '
        Me.pBox_infoSeasonal.BackColor = System.Drawing.Color.White
        Me.pBox_infoSeasonal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_infoSeasonal.ErrorImage = CType(resources.GetObject("pBox_infoSeasonal.ErrorImage"), System.Drawing.Image)
        Me.pBox_infoSeasonal.Image = CType(resources.GetObject("pBox_infoSeasonal.Image"), System.Drawing.Image)
        Me.pBox_infoSeasonal.InitialImage = CType(resources.GetObject("pBox_infoSeasonal.InitialImage"), System.Drawing.Image)
        Me.pBox_infoSeasonal.Location = New System.Drawing.Point(213, 298)
        Me.pBox_infoSeasonal.Name = "pBox_infoSeasonal"
        Me.pBox_infoSeasonal.Size = New System.Drawing.Size(23, 23)
        Me.pBox_infoSeasonal.TabIndex = 49
        Me.pBox_infoSeasonal.TabStop = False
        '
        'lbl_weatherSource
        '
        Me.lbl_weatherSource.AutoSize = True
        Me.lbl_weatherSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_weatherSource.Location = New System.Drawing.Point(3, 654)
        Me.lbl_weatherSource.Name = "lbl_weatherSource"
        Me.lbl_weatherSource.Size = New System.Drawing.Size(150, 18)
        Me.lbl_weatherSource.TabIndex = 47
        Me.lbl_weatherSource.Text = "Weather data source:"
        '
        'Tab_seasInput
        '
        Me.Tab_seasInput.Controls.Add(Me.tabMTInput)
        Me.Tab_seasInput.Controls.Add(Me.tabLTInput)
        Me.Tab_seasInput.Controls.Add(Me.tabACInput)
        Me.Tab_seasInput.Controls.Add(Me.tabHR1Input)
        Me.Tab_seasInput.Controls.Add(Me.tabHR2Input)
        Me.Tab_seasInput.Controls.Add(Me.tabMT2Input)
        Me.Tab_seasInput.Location = New System.Drawing.Point(6, 63)
        Me.Tab_seasInput.Name = "Tab_seasInput"
        Me.Tab_seasInput.SelectedIndex = 0
        Me.Tab_seasInput.Size = New System.Drawing.Size(410, 233)
        Me.Tab_seasInput.TabIndex = 46
        '
        'tabMTInput
        '
        Me.tabMTInput.Controls.Add(Me.pBox_infoLoadMT)
        Me.tabMTInput.Controls.Add(Me.box_LoadProfileMT)
        Me.tabMTInput.Controls.Add(Me.lbl_RefMT)
        Me.tabMTInput.Controls.Add(Me.ud_RefMT)
        Me.tabMTInput.Controls.Add(Me.lbl_minLoadFractionMT)
        Me.tabMTInput.Controls.Add(Me.lbl_TambProgMT)
        Me.tabMTInput.Controls.Add(Me.ud_NomLoadAmbTempMT)
        Me.tabMTInput.Controls.Add(Me.Label3)
        Me.tabMTInput.Controls.Add(Me.ud_minLoadAmbTempMT)
        Me.tabMTInput.Controls.Add(Me.lbl_minLoadTMT)
        Me.tabMTInput.Controls.Add(Me.Ud_minLoadFractionMT)
        Me.tabMTInput.Location = New System.Drawing.Point(4, 27)
        Me.tabMTInput.Name = "tabMTInput"
        Me.tabMTInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMTInput.Size = New System.Drawing.Size(402, 202)
        Me.tabMTInput.TabIndex = 0
        Me.tabMTInput.Text = "MT"
        Me.tabMTInput.UseVisualStyleBackColor = True
        '
        'pBox_infoLoadMT
        '
        Me.pBox_infoLoadMT.BackColor = System.Drawing.Color.White
        Me.pBox_infoLoadMT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_infoLoadMT.ErrorImage = CType(resources.GetObject("pBox_infoLoadMT.ErrorImage"), System.Drawing.Image)
        Me.pBox_infoLoadMT.Image = CType(resources.GetObject("pBox_infoLoadMT.Image"), System.Drawing.Image)
        Me.pBox_infoLoadMT.InitialImage = CType(resources.GetObject("pBox_infoLoadMT.InitialImage"), System.Drawing.Image)
        Me.pBox_infoLoadMT.Location = New System.Drawing.Point(245, 4)
        Me.pBox_infoLoadMT.Name = "pBox_infoLoadMT"
        Me.pBox_infoLoadMT.Size = New System.Drawing.Size(23, 23)
        Me.pBox_infoLoadMT.TabIndex = 50
        Me.pBox_infoLoadMT.TabStop = False
        '
        'box_LoadProfileMT
        '
        Me.box_LoadProfileMT.BackColor = System.Drawing.SystemColors.Window
        Me.box_LoadProfileMT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_LoadProfileMT.FormattingEnabled = True
        Me.box_LoadProfileMT.Items.AddRange(New Object() {"Constant", "Linear"})
        Me.box_LoadProfileMT.Location = New System.Drawing.Point(270, 30)
        Me.box_LoadProfileMT.Name = "box_LoadProfileMT"
        Me.box_LoadProfileMT.Size = New System.Drawing.Size(114, 26)
        Me.box_LoadProfileMT.TabIndex = 41
        '
        'lbl_RefMT
        '
        Me.lbl_RefMT.AutoSize = True
        Me.lbl_RefMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_RefMT.Location = New System.Drawing.Point(6, 7)
        Me.lbl_RefMT.Name = "lbl_RefMT"
        Me.lbl_RefMT.Size = New System.Drawing.Size(250, 18)
        Me.lbl_RefMT.TabIndex = 2
        Me.lbl_RefMT.Text = "Nominal Refrigerating Capacity [kW]:"
        '
        'ud_RefMT
        '
        Me.ud_RefMT.DecimalPlaces = 2
        Me.ud_RefMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_RefMT.Location = New System.Drawing.Point(270, 5)
        Me.ud_RefMT.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.ud_RefMT.Name = "ud_RefMT"
        Me.ud_RefMT.Size = New System.Drawing.Size(114, 24)
        Me.ud_RefMT.TabIndex = 1
        Me.ud_RefMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_RefMT.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lbl_minLoadFractionMT
        '
        Me.lbl_minLoadFractionMT.AutoSize = True
        Me.lbl_minLoadFractionMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minLoadFractionMT.Location = New System.Drawing.Point(6, 107)
        Me.lbl_minLoadFractionMT.Name = "lbl_minLoadFractionMT"
        Me.lbl_minLoadFractionMT.Size = New System.Drawing.Size(188, 18)
        Me.lbl_minLoadFractionMT.TabIndex = 35
        Me.lbl_minLoadFractionMT.Text = "Minimum load Fraction [%]:"
        '
        'lbl_TambProgMT
        '
        Me.lbl_TambProgMT.AutoSize = True
        Me.lbl_TambProgMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_TambProgMT.Location = New System.Drawing.Point(6, 59)
        Me.lbl_TambProgMT.Name = "lbl_TambProgMT"
        Me.lbl_TambProgMT.Size = New System.Drawing.Size(284, 18)
        Me.lbl_TambProgMT.TabIndex = 34
        Me.lbl_TambProgMT.Text = "Ambient temperature at Nominal load [°C]:"
        '
        'ud_NomLoadAmbTempMT
        '
        Me.ud_NomLoadAmbTempMT.DecimalPlaces = 2
        Me.ud_NomLoadAmbTempMT.Enabled = False
        Me.ud_NomLoadAmbTempMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_NomLoadAmbTempMT.Location = New System.Drawing.Point(270, 57)
        Me.ud_NomLoadAmbTempMT.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_NomLoadAmbTempMT.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_NomLoadAmbTempMT.Name = "ud_NomLoadAmbTempMT"
        Me.ud_NomLoadAmbTempMT.Size = New System.Drawing.Size(114, 24)
        Me.ud_NomLoadAmbTempMT.TabIndex = 36
        Me.ud_NomLoadAmbTempMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_NomLoadAmbTempMT.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(291, 18)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Load profile with ambient temperature"
        '
        'ud_minLoadAmbTempMT
        '
        Me.ud_minLoadAmbTempMT.DecimalPlaces = 2
        Me.ud_minLoadAmbTempMT.Enabled = False
        Me.ud_minLoadAmbTempMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minLoadAmbTempMT.Location = New System.Drawing.Point(270, 81)
        Me.ud_minLoadAmbTempMT.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_minLoadAmbTempMT.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_minLoadAmbTempMT.Name = "ud_minLoadAmbTempMT"
        Me.ud_minLoadAmbTempMT.Size = New System.Drawing.Size(114, 24)
        Me.ud_minLoadAmbTempMT.TabIndex = 37
        Me.ud_minLoadAmbTempMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_minLoadAmbTempMT.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lbl_minLoadTMT
        '
        Me.lbl_minLoadTMT.AutoSize = True
        Me.lbl_minLoadTMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minLoadTMT.Location = New System.Drawing.Point(6, 83)
        Me.lbl_minLoadTMT.Name = "lbl_minLoadTMT"
        Me.lbl_minLoadTMT.Size = New System.Drawing.Size(290, 18)
        Me.lbl_minLoadTMT.TabIndex = 39
        Me.lbl_minLoadTMT.Text = "Ambient temperature at Minimum load [°C]:"
        '
        'Ud_minLoadFractionMT
        '
        Me.Ud_minLoadFractionMT.DecimalPlaces = 2
        Me.Ud_minLoadFractionMT.Enabled = False
        Me.Ud_minLoadFractionMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Ud_minLoadFractionMT.Location = New System.Drawing.Point(270, 105)
        Me.Ud_minLoadFractionMT.Name = "Ud_minLoadFractionMT"
        Me.Ud_minLoadFractionMT.Size = New System.Drawing.Size(114, 24)
        Me.Ud_minLoadFractionMT.TabIndex = 38
        Me.Ud_minLoadFractionMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ud_minLoadFractionMT.Value = New Decimal(New Integer() {86, 0, 0, 0})
        '
        'tabLTInput
        '
        Me.tabLTInput.Controls.Add(Me.pBox_infoLoadLT)
        Me.tabLTInput.Controls.Add(Me.box_LoadProfileLT)
        Me.tabLTInput.Controls.Add(Me.lbl_minLoadFractionLT)
        Me.tabLTInput.Controls.Add(Me.lbl_TambProgLT)
        Me.tabLTInput.Controls.Add(Me.ud_NomLoadAmbTempLT)
        Me.tabLTInput.Controls.Add(Me.ud_minLoadAmbTempLT)
        Me.tabLTInput.Controls.Add(Me.lbl_minLoadTLT)
        Me.tabLTInput.Controls.Add(Me.Ud_minLoadFractionLT)
        Me.tabLTInput.Controls.Add(Me.Label4)
        Me.tabLTInput.Controls.Add(Me.lbl_RefLT)
        Me.tabLTInput.Controls.Add(Me.ud_refLT)
        Me.tabLTInput.Location = New System.Drawing.Point(4, 27)
        Me.tabLTInput.Name = "tabLTInput"
        Me.tabLTInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLTInput.Size = New System.Drawing.Size(402, 202)
        Me.tabLTInput.TabIndex = 1
        Me.tabLTInput.Text = "LT"
        Me.tabLTInput.UseVisualStyleBackColor = True
        '
        'pBox_infoLoadLT
        '
        Me.pBox_infoLoadLT.BackColor = System.Drawing.Color.White
        Me.pBox_infoLoadLT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_infoLoadLT.ErrorImage = CType(resources.GetObject("pBox_infoLoadLT.ErrorImage"), System.Drawing.Image)
        Me.pBox_infoLoadLT.Image = CType(resources.GetObject("pBox_infoLoadLT.Image"), System.Drawing.Image)
        Me.pBox_infoLoadLT.InitialImage = CType(resources.GetObject("pBox_infoLoadLT.InitialImage"), System.Drawing.Image)
        Me.pBox_infoLoadLT.Location = New System.Drawing.Point(245, 4)
        Me.pBox_infoLoadLT.Name = "pBox_infoLoadLT"
        Me.pBox_infoLoadLT.Size = New System.Drawing.Size(23, 23)
        Me.pBox_infoLoadLT.TabIndex = 51
        Me.pBox_infoLoadLT.TabStop = False
        '
        'box_LoadProfileLT
        '
        Me.box_LoadProfileLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_LoadProfileLT.Enabled = False
        Me.box_LoadProfileLT.FormattingEnabled = True
        Me.box_LoadProfileLT.Items.AddRange(New Object() {"Constant", "Linear"})
        Me.box_LoadProfileLT.Location = New System.Drawing.Point(270, 30)
        Me.box_LoadProfileLT.Name = "box_LoadProfileLT"
        Me.box_LoadProfileLT.Size = New System.Drawing.Size(114, 26)
        Me.box_LoadProfileLT.TabIndex = 48
        '
        'lbl_minLoadFractionLT
        '
        Me.lbl_minLoadFractionLT.AutoSize = True
        Me.lbl_minLoadFractionLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minLoadFractionLT.Location = New System.Drawing.Point(6, 107)
        Me.lbl_minLoadFractionLT.Name = "lbl_minLoadFractionLT"
        Me.lbl_minLoadFractionLT.Size = New System.Drawing.Size(188, 18)
        Me.lbl_minLoadFractionLT.TabIndex = 43
        Me.lbl_minLoadFractionLT.Text = "Minimum load Fraction [%]:"
        '
        'lbl_TambProgLT
        '
        Me.lbl_TambProgLT.AutoSize = True
        Me.lbl_TambProgLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_TambProgLT.Location = New System.Drawing.Point(6, 59)
        Me.lbl_TambProgLT.Name = "lbl_TambProgLT"
        Me.lbl_TambProgLT.Size = New System.Drawing.Size(284, 18)
        Me.lbl_TambProgLT.TabIndex = 42
        Me.lbl_TambProgLT.Text = "Ambient temperature at Nominal load [°C]:"
        '
        'ud_NomLoadAmbTempLT
        '
        Me.ud_NomLoadAmbTempLT.DecimalPlaces = 2
        Me.ud_NomLoadAmbTempLT.Enabled = False
        Me.ud_NomLoadAmbTempLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_NomLoadAmbTempLT.Location = New System.Drawing.Point(270, 57)
        Me.ud_NomLoadAmbTempLT.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_NomLoadAmbTempLT.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_NomLoadAmbTempLT.Name = "ud_NomLoadAmbTempLT"
        Me.ud_NomLoadAmbTempLT.Size = New System.Drawing.Size(114, 24)
        Me.ud_NomLoadAmbTempLT.TabIndex = 44
        Me.ud_NomLoadAmbTempLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_NomLoadAmbTempLT.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'ud_minLoadAmbTempLT
        '
        Me.ud_minLoadAmbTempLT.DecimalPlaces = 2
        Me.ud_minLoadAmbTempLT.Enabled = False
        Me.ud_minLoadAmbTempLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minLoadAmbTempLT.Location = New System.Drawing.Point(270, 81)
        Me.ud_minLoadAmbTempLT.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_minLoadAmbTempLT.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_minLoadAmbTempLT.Name = "ud_minLoadAmbTempLT"
        Me.ud_minLoadAmbTempLT.Size = New System.Drawing.Size(114, 24)
        Me.ud_minLoadAmbTempLT.TabIndex = 45
        Me.ud_minLoadAmbTempLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_minLoadAmbTempLT.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lbl_minLoadTLT
        '
        Me.lbl_minLoadTLT.AutoSize = True
        Me.lbl_minLoadTLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minLoadTLT.Location = New System.Drawing.Point(6, 83)
        Me.lbl_minLoadTLT.Name = "lbl_minLoadTLT"
        Me.lbl_minLoadTLT.Size = New System.Drawing.Size(290, 18)
        Me.lbl_minLoadTLT.TabIndex = 47
        Me.lbl_minLoadTLT.Text = "Ambient temperature at Minimum load [°C]:"
        '
        'Ud_minLoadFractionLT
        '
        Me.Ud_minLoadFractionLT.DecimalPlaces = 2
        Me.Ud_minLoadFractionLT.Enabled = False
        Me.Ud_minLoadFractionLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Ud_minLoadFractionLT.Location = New System.Drawing.Point(270, 105)
        Me.Ud_minLoadFractionLT.Name = "Ud_minLoadFractionLT"
        Me.Ud_minLoadFractionLT.Size = New System.Drawing.Size(114, 24)
        Me.Ud_minLoadFractionLT.TabIndex = 46
        Me.Ud_minLoadFractionLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ud_minLoadFractionLT.Value = New Decimal(New Integer() {86, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(291, 18)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Load profile with ambient temperature"
        '
        'lbl_RefLT
        '
        Me.lbl_RefLT.AutoSize = True
        Me.lbl_RefLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_RefLT.Location = New System.Drawing.Point(6, 7)
        Me.lbl_RefLT.Name = "lbl_RefLT"
        Me.lbl_RefLT.Size = New System.Drawing.Size(250, 18)
        Me.lbl_RefLT.TabIndex = 4
        Me.lbl_RefLT.Text = "Nominal Refrigerating Capacity [kW]:"
        '
        'ud_refLT
        '
        Me.ud_refLT.DecimalPlaces = 2
        Me.ud_refLT.Enabled = False
        Me.ud_refLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_refLT.Location = New System.Drawing.Point(270, 5)
        Me.ud_refLT.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.ud_refLT.Name = "ud_refLT"
        Me.ud_refLT.Size = New System.Drawing.Size(114, 24)
        Me.ud_refLT.TabIndex = 3
        Me.ud_refLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_refLT.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'tabACInput
        '
        Me.tabACInput.Controls.Add(Me.pBox_infoLoadAC)
        Me.tabACInput.Controls.Add(Me.ck_ACSeas)
        Me.tabACInput.Controls.Add(Me.ud_minAmbTempONAC)
        Me.tabACInput.Controls.Add(Me.lbl_minAmbTempONAC)
        Me.tabACInput.Controls.Add(Me.lbl_tEvaAC)
        Me.tabACInput.Controls.Add(Me.ud_tEvaAC)
        Me.tabACInput.Controls.Add(Me.box_LoadProfileAC)
        Me.tabACInput.Controls.Add(Me.lbl_minLoadFractionAC)
        Me.tabACInput.Controls.Add(Me.lbl_TambProgAC)
        Me.tabACInput.Controls.Add(Me.ud_NomLoadAmbTempAC)
        Me.tabACInput.Controls.Add(Me.ud_minLoadAmbTempAC)
        Me.tabACInput.Controls.Add(Me.lbl_minLoadTAC)
        Me.tabACInput.Controls.Add(Me.ud_minLoadFractionAC)
        Me.tabACInput.Controls.Add(Me.Label5)
        Me.tabACInput.Controls.Add(Me.ud_RefAC)
        Me.tabACInput.Location = New System.Drawing.Point(4, 27)
        Me.tabACInput.Name = "tabACInput"
        Me.tabACInput.Size = New System.Drawing.Size(402, 202)
        Me.tabACInput.TabIndex = 2
        Me.tabACInput.Text = "A/C"
        Me.tabACInput.UseVisualStyleBackColor = True
        '
        'pBox_infoLoadAC
        '
        Me.pBox_infoLoadAC.BackColor = System.Drawing.Color.White
        Me.pBox_infoLoadAC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_infoLoadAC.ErrorImage = CType(resources.GetObject("pBox_infoLoadAC.ErrorImage"), System.Drawing.Image)
        Me.pBox_infoLoadAC.Image = CType(resources.GetObject("pBox_infoLoadAC.Image"), System.Drawing.Image)
        Me.pBox_infoLoadAC.InitialImage = CType(resources.GetObject("pBox_infoLoadAC.InitialImage"), System.Drawing.Image)
        Me.pBox_infoLoadAC.Location = New System.Drawing.Point(245, 4)
        Me.pBox_infoLoadAC.Name = "pBox_infoLoadAC"
        Me.pBox_infoLoadAC.Size = New System.Drawing.Size(23, 23)
        Me.pBox_infoLoadAC.TabIndex = 54
        Me.pBox_infoLoadAC.TabStop = False
        '
        'ck_ACSeas
        '
        Me.ck_ACSeas.AutoSize = True
        Me.ck_ACSeas.Enabled = False
        Me.ck_ACSeas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ck_ACSeas.Location = New System.Drawing.Point(6, 7)
        Me.ck_ACSeas.Name = "ck_ACSeas"
        Me.ck_ACSeas.Size = New System.Drawing.Size(272, 22)
        Me.ck_ACSeas.TabIndex = 53
        Me.ck_ACSeas.Text = "Nominal Refrigerating Capacity [kW]:"
        Me.ck_ACSeas.UseVisualStyleBackColor = True
        '
        'ud_minAmbTempONAC
        '
        Me.ud_minAmbTempONAC.DecimalPlaces = 2
        Me.ud_minAmbTempONAC.Enabled = False
        Me.ud_minAmbTempONAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minAmbTempONAC.Location = New System.Drawing.Point(270, 53)
        Me.ud_minAmbTempONAC.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_minAmbTempONAC.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_minAmbTempONAC.Name = "ud_minAmbTempONAC"
        Me.ud_minAmbTempONAC.Size = New System.Drawing.Size(114, 24)
        Me.ud_minAmbTempONAC.TabIndex = 51
        Me.ud_minAmbTempONAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_minAmbTempONAC.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lbl_minAmbTempONAC
        '
        Me.lbl_minAmbTempONAC.AutoSize = True
        Me.lbl_minAmbTempONAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minAmbTempONAC.Location = New System.Drawing.Point(6, 55)
        Me.lbl_minAmbTempONAC.Name = "lbl_minAmbTempONAC"
        Me.lbl_minAmbTempONAC.Size = New System.Drawing.Size(297, 18)
        Me.lbl_minAmbTempONAC.TabIndex = 52
        Me.lbl_minAmbTempONAC.Text = "Minimum Ambient temperature A/C ON [°C]:"
        '
        'lbl_tEvaAC
        '
        Me.lbl_tEvaAC.AutoSize = True
        Me.lbl_tEvaAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_tEvaAC.Location = New System.Drawing.Point(6, 30)
        Me.lbl_tEvaAC.Name = "lbl_tEvaAC"
        Me.lbl_tEvaAC.Size = New System.Drawing.Size(230, 18)
        Me.lbl_tEvaAC.TabIndex = 49
        Me.lbl_tEvaAC.Text = "A/C Evaporating temperature [°C]:"
        '
        'ud_tEvaAC
        '
        Me.ud_tEvaAC.DecimalPlaces = 2
        Me.ud_tEvaAC.Enabled = False
        Me.ud_tEvaAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_tEvaAC.Location = New System.Drawing.Point(270, 29)
        Me.ud_tEvaAC.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_tEvaAC.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_tEvaAC.Name = "ud_tEvaAC"
        Me.ud_tEvaAC.Size = New System.Drawing.Size(114, 24)
        Me.ud_tEvaAC.TabIndex = 50
        Me.ud_tEvaAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_tEvaAC.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'box_LoadProfileAC
        '
        Me.box_LoadProfileAC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_LoadProfileAC.Enabled = False
        Me.box_LoadProfileAC.FormattingEnabled = True
        Me.box_LoadProfileAC.Items.AddRange(New Object() {"Constant", "Linear"})
        Me.box_LoadProfileAC.Location = New System.Drawing.Point(270, 78)
        Me.box_LoadProfileAC.Name = "box_LoadProfileAC"
        Me.box_LoadProfileAC.Size = New System.Drawing.Size(114, 26)
        Me.box_LoadProfileAC.TabIndex = 48
        '
        'lbl_minLoadFractionAC
        '
        Me.lbl_minLoadFractionAC.AutoSize = True
        Me.lbl_minLoadFractionAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minLoadFractionAC.Location = New System.Drawing.Point(6, 155)
        Me.lbl_minLoadFractionAC.Name = "lbl_minLoadFractionAC"
        Me.lbl_minLoadFractionAC.Size = New System.Drawing.Size(188, 18)
        Me.lbl_minLoadFractionAC.TabIndex = 43
        Me.lbl_minLoadFractionAC.Text = "Minimum load Fraction [%]:"
        '
        'lbl_TambProgAC
        '
        Me.lbl_TambProgAC.AutoSize = True
        Me.lbl_TambProgAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_TambProgAC.Location = New System.Drawing.Point(6, 107)
        Me.lbl_TambProgAC.Name = "lbl_TambProgAC"
        Me.lbl_TambProgAC.Size = New System.Drawing.Size(284, 18)
        Me.lbl_TambProgAC.TabIndex = 42
        Me.lbl_TambProgAC.Text = "Ambient temperature at Nominal load [°C]:"
        '
        'ud_NomLoadAmbTempAC
        '
        Me.ud_NomLoadAmbTempAC.DecimalPlaces = 2
        Me.ud_NomLoadAmbTempAC.Enabled = False
        Me.ud_NomLoadAmbTempAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_NomLoadAmbTempAC.Location = New System.Drawing.Point(270, 105)
        Me.ud_NomLoadAmbTempAC.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_NomLoadAmbTempAC.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_NomLoadAmbTempAC.Name = "ud_NomLoadAmbTempAC"
        Me.ud_NomLoadAmbTempAC.Size = New System.Drawing.Size(114, 24)
        Me.ud_NomLoadAmbTempAC.TabIndex = 44
        Me.ud_NomLoadAmbTempAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_NomLoadAmbTempAC.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'ud_minLoadAmbTempAC
        '
        Me.ud_minLoadAmbTempAC.DecimalPlaces = 2
        Me.ud_minLoadAmbTempAC.Enabled = False
        Me.ud_minLoadAmbTempAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minLoadAmbTempAC.Location = New System.Drawing.Point(270, 129)
        Me.ud_minLoadAmbTempAC.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_minLoadAmbTempAC.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_minLoadAmbTempAC.Name = "ud_minLoadAmbTempAC"
        Me.ud_minLoadAmbTempAC.Size = New System.Drawing.Size(114, 24)
        Me.ud_minLoadAmbTempAC.TabIndex = 45
        Me.ud_minLoadAmbTempAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_minLoadAmbTempAC.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lbl_minLoadTAC
        '
        Me.lbl_minLoadTAC.AutoSize = True
        Me.lbl_minLoadTAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_minLoadTAC.Location = New System.Drawing.Point(6, 131)
        Me.lbl_minLoadTAC.Name = "lbl_minLoadTAC"
        Me.lbl_minLoadTAC.Size = New System.Drawing.Size(290, 18)
        Me.lbl_minLoadTAC.TabIndex = 47
        Me.lbl_minLoadTAC.Text = "Ambient temperature at Minimum load [°C]:"
        '
        'ud_minLoadFractionAC
        '
        Me.ud_minLoadFractionAC.DecimalPlaces = 2
        Me.ud_minLoadFractionAC.Enabled = False
        Me.ud_minLoadFractionAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minLoadFractionAC.Location = New System.Drawing.Point(270, 153)
        Me.ud_minLoadFractionAC.Name = "ud_minLoadFractionAC"
        Me.ud_minLoadFractionAC.Size = New System.Drawing.Size(114, 24)
        Me.ud_minLoadFractionAC.TabIndex = 46
        Me.ud_minLoadFractionAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_minLoadFractionAC.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(291, 18)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Load profile with ambient temperature"
        '
        'ud_RefAC
        '
        Me.ud_RefAC.DecimalPlaces = 2
        Me.ud_RefAC.Enabled = False
        Me.ud_RefAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_RefAC.Location = New System.Drawing.Point(270, 5)
        Me.ud_RefAC.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_RefAC.Name = "ud_RefAC"
        Me.ud_RefAC.Size = New System.Drawing.Size(114, 24)
        Me.ud_RefAC.TabIndex = 5
        Me.ud_RefAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_RefAC.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'tabHR1Input
        '
        Me.tabHR1Input.Controls.Add(Me.pBox_infoLoadHR1)
        Me.tabHR1Input.Controls.Add(Me.ud_maxAmbTempONHR1)
        Me.tabHR1Input.Controls.Add(Me.lbl_maxAmbTempONHR1)
        Me.tabHR1Input.Controls.Add(Me.lbl_TinHR1)
        Me.tabHR1Input.Controls.Add(Me.ud_TinHR1)
        Me.tabHR1Input.Controls.Add(Me.box_LoadProfileHR1)
        Me.tabHR1Input.Controls.Add(Me.lbl_minLoadFractionHR1)
        Me.tabHR1Input.Controls.Add(Me.lbl_TambProgHR1)
        Me.tabHR1Input.Controls.Add(Me.ud_NomLoadAmbTempHR1)
        Me.tabHR1Input.Controls.Add(Me.ud_minLoadAmbTempHR1)
        Me.tabHR1Input.Controls.Add(Me.lbl_minLoadTHR1)
        Me.tabHR1Input.Controls.Add(Me.ud_minLoadFractionHR1)
        Me.tabHR1Input.Controls.Add(Me.Label8)
        Me.tabHR1Input.Controls.Add(Me.lbl_ToutHR1)
        Me.tabHR1Input.Controls.Add(Me.ck_1HR)
        Me.tabHR1Input.Controls.Add(Me.ud_ToutHR1)
        Me.tabHR1Input.Controls.Add(Me.ud_Q1HR)
        Me.tabHR1Input.Location = New System.Drawing.Point(4, 27)
        Me.tabHR1Input.Name = "tabHR1Input"
        Me.tabHR1Input.Size = New System.Drawing.Size(402, 202)
        Me.tabHR1Input.TabIndex = 3
        Me.tabHR1Input.Text = "HR1"
        Me.tabHR1Input.UseVisualStyleBackColor = True
        '
        'pBox_infoLoadHR1
        '
        Me.pBox_infoLoadHR1.BackColor = System.Drawing.Color.White
        Me.pBox_infoLoadHR1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_infoLoadHR1.ErrorImage = CType(resources.GetObject("pBox_infoLoadHR1.ErrorImage"), System.Drawing.Image)
        Me.pBox_infoLoadHR1.Image = CType(resources.GetObject("pBox_infoLoadHR1.Image"), System.Drawing.Image)
        Me.pBox_infoLoadHR1.InitialImage = CType(resources.GetObject("pBox_infoLoadHR1.InitialImage"), System.Drawing.Image)
        Me.pBox_infoLoadHR1.Location = New System.Drawing.Point(245, 4)
        Me.pBox_infoLoadHR1.Name = "pBox_infoLoadHR1"
        Me.pBox_infoLoadHR1.Size = New System.Drawing.Size(23, 23)
        Me.pBox_infoLoadHR1.TabIndex = 59
        Me.pBox_infoLoadHR1.TabStop = False
        '
        'ud_maxAmbTempONHR1
        '
        Me.ud_maxAmbTempONHR1.DecimalPlaces = 2
        Me.ud_maxAmbTempONHR1.Enabled = False
        Me.ud_maxAmbTempONHR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_maxAmbTempONHR1.Location = New System.Drawing.Point(270, 77)
        Me.ud_maxAmbTempONHR1.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_maxAmbTempONHR1.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_maxAmbTempONHR1.Name = "ud_maxAmbTempONHR1"
        Me.ud_maxAmbTempONHR1.Size = New System.Drawing.Size(114, 24)
        Me.ud_maxAmbTempONHR1.TabIndex = 57
        Me.ud_maxAmbTempONHR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_maxAmbTempONHR1.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'lbl_maxAmbTempONHR1
        '
        Me.lbl_maxAmbTempONHR1.AutoSize = True
        Me.lbl_maxAmbTempONHR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_maxAmbTempONHR1.Location = New System.Drawing.Point(6, 78)
        Me.lbl_maxAmbTempONHR1.Name = "lbl_maxAmbTempONHR1"
        Me.lbl_maxAmbTempONHR1.Size = New System.Drawing.Size(306, 18)
        Me.lbl_maxAmbTempONHR1.TabIndex = 58
        Me.lbl_maxAmbTempONHR1.Text = "Maximum ambient temperature HR1 ON [°C]:"
        '
        'lbl_TinHR1
        '
        Me.lbl_TinHR1.AutoSize = True
        Me.lbl_TinHR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_TinHR1.Location = New System.Drawing.Point(6, 54)
        Me.lbl_TinHR1.Name = "lbl_TinHR1"
        Me.lbl_TinHR1.Size = New System.Drawing.Size(263, 18)
        Me.lbl_TinHR1.TabIndex = 55
        Me.lbl_TinHR1.Text = "Inlet temperature (secondary fluid) [°C]:"
        '
        'ud_TinHR1
        '
        Me.ud_TinHR1.DecimalPlaces = 2
        Me.ud_TinHR1.Enabled = False
        Me.ud_TinHR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_TinHR1.Location = New System.Drawing.Point(270, 53)
        Me.ud_TinHR1.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_TinHR1.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_TinHR1.Name = "ud_TinHR1"
        Me.ud_TinHR1.Size = New System.Drawing.Size(114, 24)
        Me.ud_TinHR1.TabIndex = 56
    End Sub
End Class
