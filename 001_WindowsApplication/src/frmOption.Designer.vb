<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.gBox_Option_Selection = New System.Windows.Forms.GroupBox()
        Me.ck_OptionSelection_1 = New System.Windows.Forms.CheckBox()
        Me.ck_OptionSelection_2 = New System.Windows.Forms.CheckBox()
        Me.cmd_Ok = New System.Windows.Forms.Button()
        Me.gBox_DPint = New System.Windows.Forms.GroupBox()
        Me.ck_FGTpOpt = New System.Windows.Forms.CheckBox()
        Me.ud_maxDPint = New System.Windows.Forms.NumericUpDown()
        Me.lbl_maxDPint = New System.Windows.Forms.Label()
        Me.ud_minDPint = New System.Windows.Forms.NumericUpDown()
        Me.lbl_minDPint = New System.Windows.Forms.Label()
        Me.gBox_pipingSH = New System.Windows.Forms.GroupBox()
        Me.lbl__MT2pipSHseas = New System.Windows.Forms.Label()
        Me.ud_MT2pipSHseas = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl__MTpipSHseas = New System.Windows.Forms.Label()
        Me.lbl__LTpipSHseas = New System.Windows.Forms.Label()
        Me.ud_LTpipSHseas = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ud_MTpipSHseas = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gBox_capStep = New System.Windows.Forms.GroupBox()
        Me.ud_minCapStep = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gBox_DTapHR = New System.Windows.Forms.GroupBox()
        Me.ud_pHRmin = New System.Windows.Forms.NumericUpDown()
        Me.lbl_pHRmin = New System.Windows.Forms.Label()
        Me.ud_pHRmax = New System.Windows.Forms.NumericUpDown()
        Me.lbl_pHRmax = New System.Windows.Forms.Label()
        Me.ud_apHR = New System.Windows.Forms.NumericUpDown()
        Me.lbl_apHR = New System.Windows.Forms.Label()
        Me.gBox_Option_Selection.SuspendLayout()
        Me.gBox_DPint.SuspendLayout()
        CType(Me.ud_maxDPint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_minDPint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gBox_pipingSH.SuspendLayout()
        CType(Me.ud_MT2pipSHseas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_LTpipSHseas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_MTpipSHseas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gBox_capStep.SuspendLayout()
        CType(Me.ud_minCapStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gBox_DTapHR.SuspendLayout()
        CType(Me.ud_pHRmin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_pHRmax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_apHR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gBox_Option_Selection
        '
        Me.gBox_Option_Selection.BackColor = System.Drawing.Color.Transparent
        Me.gBox_Option_Selection.Controls.Add(Me.ck_OptionSelection_1)
        Me.gBox_Option_Selection.Controls.Add(Me.ck_OptionSelection_2)
        Me.gBox_Option_Selection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBox_Option_Selection.ForeColor = System.Drawing.Color.Black
        Me.gBox_Option_Selection.Location = New System.Drawing.Point(12, 12)
        Me.gBox_Option_Selection.Name = "gBox_Option_Selection"
        Me.gBox_Option_Selection.Size = New System.Drawing.Size(376, 70)
        Me.gBox_Option_Selection.TabIndex = 38
        Me.gBox_Option_Selection.TabStop = False
        Me.gBox_Option_Selection.Text = "Selection"
        '
        'ck_OptionSelection_1
        '
        Me.ck_OptionSelection_1.AutoSize = True
        Me.ck_OptionSelection_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ck_OptionSelection_1.Location = New System.Drawing.Point(5, 19)
        Me.ck_OptionSelection_1.Name = "ck_OptionSelection_1"
        Me.ck_OptionSelection_1.Size = New System.Drawing.Size(194, 17)
        Me.ck_OptionSelection_1.TabIndex = 1
        Me.ck_OptionSelection_1.Text = "Compressors at maximum frequency"
        Me.ck_OptionSelection_1.UseVisualStyleBackColor = True
        '
        'ck_OptionSelection_2
        '
        Me.ck_OptionSelection_2.AutoSize = True
        Me.ck_OptionSelection_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ck_OptionSelection_2.Location = New System.Drawing.Point(5, 42)
        Me.ck_OptionSelection_2.Name = "ck_OptionSelection_2"
        Me.ck_OptionSelection_2.Size = New System.Drawing.Size(187, 17)
        Me.ck_OptionSelection_2.TabIndex = 0
        Me.ck_OptionSelection_2.Text = "Compressors at nominal frequency"
        Me.ck_OptionSelection_2.UseVisualStyleBackColor = True
        '
        'cmd_Ok
        '
        Me.cmd_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Ok.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Ok.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_Ok.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Ok.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Ok.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_Ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Ok.ForeColor = System.Drawing.Color.Snow
        Me.cmd_Ok.Location = New System.Drawing.Point(309, 378)
        Me.cmd_Ok.Name = "cmd_Ok"
        Me.cmd_Ok.Size = New System.Drawing.Size(79, 27)
        Me.cmd_Ok.TabIndex = 39
        Me.cmd_Ok.Text = "Ok"
        Me.cmd_Ok.UseVisualStyleBackColor = False
        '
        'gBox_DPint
        '
        Me.gBox_DPint.Controls.Add(Me.ck_FGTpOpt)
        Me.gBox_DPint.Controls.Add(Me.ud_maxDPint)
        Me.gBox_DPint.Controls.Add(Me.lbl_maxDPint)
        Me.gBox_DPint.Controls.Add(Me.ud_minDPint)
        Me.gBox_DPint.Controls.Add(Me.lbl_minDPint)
        Me.gBox_DPint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBox_DPint.Location = New System.Drawing.Point(12, 85)
        Me.gBox_DPint.Name = "gBox_DPint"
        Me.gBox_DPint.Size = New System.Drawing.Size(376, 95)
        Me.gBox_DPint.TabIndex = 40
        Me.gBox_DPint.TabStop = False
        Me.gBox_DPint.Text = "Expansion valves"
        '
        'ck_FGTpOpt
        '
        Me.ck_FGTpOpt.AutoSize = True
        Me.ck_FGTpOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ck_FGTpOpt.Location = New System.Drawing.Point(5, 69)
        Me.ck_FGTpOpt.Name = "ck_FGTpOpt"
        Me.ck_FGTpOpt.Size = New System.Drawing.Size(178, 17)
        Me.ck_FGTpOpt.TabIndex = 15
        Me.ck_FGTpOpt.Text = "Optimize flash gas tank pressure"
        Me.ck_FGTpOpt.UseVisualStyleBackColor = True
        '
        'ud_maxDPint
        '
        Me.ud_maxDPint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_maxDPint.Location = New System.Drawing.Point(308, 41)
        Me.ud_maxDPint.Name = "ud_maxDPint"
        Me.ud_maxDPint.Size = New System.Drawing.Size(60, 21)
        Me.ud_maxDPint.TabIndex = 14
        Me.ud_maxDPint.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'lbl_maxDPint
        '
        Me.lbl_maxDPint.AutoSize = True
        Me.lbl_maxDPint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_maxDPint.Location = New System.Drawing.Point(2, 45)
        Me.lbl_maxDPint.Name = "lbl_maxDPint"
        Me.lbl_maxDPint.Size = New System.Drawing.Size(266, 13)
        Me.lbl_maxDPint.TabIndex = 13
        Me.lbl_maxDPint.Text = "Maximum pressure difference on expansion valve [bar]:"
        '
        'ud_minDPint
        '
        Me.ud_minDPint.DecimalPlaces = 1
        Me.ud_minDPint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minDPint.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ud_minDPint.Location = New System.Drawing.Point(308, 17)
        Me.ud_minDPint.Name = "ud_minDPint"
        Me.ud_minDPint.Size = New System.Drawing.Size(60, 21)
        Me.ud_minDPint.TabIndex = 12
        Me.ud_minDPint.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lbl_minDPint
        '
        Me.lbl_minDPint.AutoSize = True
        Me.lbl_minDPint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_minDPint.Location = New System.Drawing.Point(2, 21)
        Me.lbl_minDPint.Name = "lbl_minDPint"
        Me.lbl_minDPint.Size = New System.Drawing.Size(263, 13)
        Me.lbl_minDPint.TabIndex = 1
        Me.lbl_minDPint.Text = "Minimum pressure difference on expansion valve [bar]:"
        '
        'gBox_pipingSH
        '
        Me.gBox_pipingSH.Controls.Add(Me.lbl__MT2pipSHseas)
        Me.gBox_pipingSH.Controls.Add(Me.ud_MT2pipSHseas)
        Me.gBox_pipingSH.Controls.Add(Me.Label5)
        Me.gBox_pipingSH.Controls.Add(Me.lbl__MTpipSHseas)
        Me.gBox_pipingSH.Controls.Add(Me.lbl__LTpipSHseas)
        Me.gBox_pipingSH.Controls.Add(Me.ud_LTpipSHseas)
        Me.gBox_pipingSH.Controls.Add(Me.Label1)
        Me.gBox_pipingSH.Controls.Add(Me.ud_MTpipSHseas)
        Me.gBox_pipingSH.Controls.Add(Me.Label2)
        Me.gBox_pipingSH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBox_pipingSH.Location = New System.Drawing.Point(12, 183)
        Me.gBox_pipingSH.Name = "gBox_pipingSH"
        Me.gBox_pipingSH.Size = New System.Drawing.Size(376, 92)
        Me.gBox_pipingSH.TabIndex = 41
        Me.gBox_pipingSH.TabStop = False
        Me.gBox_pipingSH.Text = "Seasonal Piping Superheating "
        '
        'lbl__MT2pipSHseas
        '
        Me.lbl__MT2pipSHseas.AutoSize = True
        Me.lbl__MT2pipSHseas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl__MT2pipSHseas.Location = New System.Drawing.Point(262, 69)
        Me.lbl__MT2pipSHseas.Name = "lbl__MT2pipSHseas"
        Me.lbl__MT2pipSHseas.Size = New System.Drawing.Size(109, 13)
        Me.lbl__MT2pipSHseas.TabIndex = 19
        Me.lbl__MT2pipSHseas.Text = "* (Tamb - Tev,out) [K]"
        '
        'ud_MT2pipSHseas
        '
        Me.ud_MT2pipSHseas.DecimalPlaces = 2
        Me.ud_MT2pipSHseas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_MT2pipSHseas.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.ud_MT2pipSHseas.Location = New System.Drawing.Point(215, 65)
        Me.ud_MT2pipSHseas.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_MT2pipSHseas.Name = "ud_MT2pipSHseas"
        Me.ud_MT2pipSHseas.Size = New System.Drawing.Size(46, 21)
        Me.ud_MT2pipSHseas.TabIndex = 18
        Me.ud_MT2pipSHseas.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "MT2 Piping Superheating Factor [-]: POH =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbl__MTpipSHseas
        '
        Me.lbl__MTpipSHseas.AutoSize = True
        Me.lbl__MTpipSHseas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl__MTpipSHseas.Location = New System.Drawing.Point(262, 21)
        Me.lbl__MTpipSHseas.Name = "lbl__MTpipSHseas"
        Me.lbl__MTpipSHseas.Size = New System.Drawing.Size(109, 13)
        Me.lbl__MTpipSHseas.TabIndex = 16
        Me.lbl__MTpipSHseas.Text = "* (Tamb - Tev,out) [K]"
        '
        'lbl__LTpipSHseas
        '
        Me.lbl__LTpipSHseas.AutoSize = True
        Me.lbl__LTpipSHseas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl__LTpipSHseas.Location = New System.Drawing.Point(262, 45)
        Me.lbl__LTpipSHseas.Name = "lbl__LTpipSHseas"
        Me.lbl__LTpipSHseas.Size = New System.Drawing.Size(109, 13)
        Me.lbl__LTpipSHseas.TabIndex = 15
        Me.lbl__LTpipSHseas.Text = "* (Tamb - Tev,out) [K]"
        '
        'ud_LTpipSHseas
        '
        Me.ud_LTpipSHseas.DecimalPlaces = 2
        Me.ud_LTpipSHseas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_LTpipSHseas.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.ud_LTpipSHseas.Location = New System.Drawing.Point(215, 41)
        Me.ud_LTpipSHseas.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_LTpipSHseas.Name = "ud_LTpipSHseas"
        Me.ud_LTpipSHseas.Size = New System.Drawing.Size(46, 21)
        Me.ud_LTpipSHseas.TabIndex = 14
        Me.ud_LTpipSHseas.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "LT Piping Superheating Factor [-]:    POH ="
        '
        'ud_MTpipSHseas
        '
        Me.ud_MTpipSHseas.DecimalPlaces = 2
        Me.ud_MTpipSHseas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_MTpipSHseas.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.ud_MTpipSHseas.Location = New System.Drawing.Point(215, 17)
        Me.ud_MTpipSHseas.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_MTpipSHseas.Name = "ud_MTpipSHseas"
        Me.ud_MTpipSHseas.Size = New System.Drawing.Size(46, 21)
        Me.ud_MTpipSHseas.TabIndex = 12
        Me.ud_MTpipSHseas.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "MT Piping Superheating Factor [-]:   POH =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'gBox_capStep
        '
        Me.gBox_capStep.Controls.Add(Me.ud_minCapStep)
        Me.gBox_capStep.Controls.Add(Me.Label3)
        Me.gBox_capStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBox_capStep.Location = New System.Drawing.Point(12, 371)
        Me.gBox_capStep.Name = "gBox_capStep"
        Me.gBox_capStep.Size = New System.Drawing.Size(374, 51)
        Me.gBox_capStep.TabIndex = 43
        Me.gBox_capStep.TabStop = False
        Me.gBox_capStep.Text = "Seasonal CapaFlex Partialization"
        Me.gBox_capStep.Visible = False
        '
        'ud_minCapStep
        '
        Me.ud_minCapStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_minCapStep.Location = New System.Drawing.Point(308, 17)
        Me.ud_minCapStep.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ud_minCapStep.Name = "ud_minCapStep"
        Me.ud_minCapStep.Size = New System.Drawing.Size(60, 21)
        Me.ud_minCapStep.TabIndex = 12
        Me.ud_minCapStep.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Minimum partialization step [%]:"
        '
        'gBox_DTapHR
        '
        Me.gBox_DTapHR.Controls.Add(Me.ud_pHRmin)
        Me.gBox_DTapHR.Controls.Add(Me.lbl_pHRmin)
        Me.gBox_DTapHR.Controls.Add(Me.ud_pHRmax)
        Me.gBox_DTapHR.Controls.Add(Me.lbl_pHRmax)
        Me.gBox_DTapHR.Controls.Add(Me.ud_apHR)
        Me.gBox_DTapHR.Controls.Add(Me.lbl_apHR)
        Me.gBox_DTapHR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBox_DTapHR.Location = New System.Drawing.Point(12, 278)
        Me.gBox_DTapHR.Name = "gBox_DTapHR"
        Me.gBox_DTapHR.Size = New System.Drawing.Size(376, 90)
        Me.gBox_DTapHR.TabIndex = 44
        Me.gBox_DTapHR.TabStop = False
        Me.gBox_DTapHR.Text = "Seasonal Heat Recovery"
        '
        'ud_pHRmin
        '
        Me.ud_pHRmin.DecimalPlaces = 1
        Me.ud_pHRmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_pHRmin.Location = New System.Drawing.Point(308, 63)
        Me.ud_pHRmin.Maximum = New Decimal(New Integer() {75, 0, 0, 0})
        Me.ud_pHRmin.Minimum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.ud_pHRmin.Name = "ud_pHRmin"
        Me.ud_pHRmin.Size = New System.Drawing.Size(60, 21)
        Me.ud_pHRmin.TabIndex = 16
        Me.ud_pHRmin.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'lbl_pHRmin
        '
        Me.lbl_pHRmin.AutoSize = True
        Me.lbl_pHRmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pHRmin.Location = New System.Drawing.Point(2, 67)
        Me.lbl_pHRmin.Name = "lbl_pHRmin"
        Me.lbl_pHRmin.Size = New System.Drawing.Size(194, 13)
        Me.lbl_pHRmin.TabIndex = 15
        Me.lbl_pHRmin.Text = "Minimum Heat Recovery Pressure [bar]:"
        '
        'ud_pHRmax
        '
        Me.ud_pHRmax.DecimalPlaces = 1
        Me.ud_pHRmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_pHRmax.Location = New System.Drawing.Point(308, 39)
        Me.ud_pHRmax.Maximum = New Decimal(New Integer() {140, 0, 0, 0})
        Me.ud_pHRmax.Minimum = New Decimal(New Integer() {75, 0, 0, 0})
        Me.ud_pHRmax.Name = "ud_pHRmax"
        Me.ud_pHRmax.Size = New System.Drawing.Size(60, 21)
        Me.ud_pHRmax.TabIndex = 14
        Me.ud_pHRmax.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'lbl_pHRmax
        '
        Me.lbl_pHRmax.AutoSize = True
        Me.lbl_pHRmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pHRmax.Location = New System.Drawing.Point(2, 43)
        Me.lbl_pHRmax.Name = "lbl_pHRmax"
        Me.lbl_pHRmax.Size = New System.Drawing.Size(197, 13)
        Me.lbl_pHRmax.TabIndex = 13
        Me.lbl_pHRmax.Text = "Maximum Heat Recovery Pressure [bar]:"
        '
        'ud_apHR
        '
        Me.ud_apHR.DecimalPlaces = 1
        Me.ud_apHR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ud_apHR.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ud_apHR.Location = New System.Drawing.Point(308, 15)
        Me.ud_apHR.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_apHR.Name = "ud_apHR"
        Me.ud_apHR.Size = New System.Drawing.Size(60, 21)
        Me.ud_apHR.TabIndex = 12
        Me.ud_apHR.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_apHR
        '
        Me.lbl_apHR.AutoSize = True
        Me.lbl_apHR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_apHR.Location = New System.Drawing.Point(2, 19)
        Me.lbl_apHR.Name = "lbl_apHR"
        Me.lbl_apHR.Size = New System.Drawing.Size(187, 13)
        Me.lbl_apHR.TabIndex = 1
        Me.lbl_apHR.Text = "DTap Heat Recovery Exchangers [K]:"
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(400, 421)
        Me.Controls.Add(Me.gBox_pipingSH)
        Me.Controls.Add(Me.gBox_DPint)
        Me.Controls.Add(Me.gBox_Option_Selection)
        Me.Controls.Add(Me.cmd_Ok)
        Me.Controls.Add(Me.gBox_capStep)
        Me.Controls.Add(Me.gBox_DTapHR)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.gBox_Option_Selection.ResumeLayout(False)
        Me.gBox_Option_Selection.PerformLayout()
        Me.gBox_DPint.ResumeLayout(False)
        Me.gBox_DPint.PerformLayout()
        CType(Me.ud_maxDPint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_minDPint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gBox_pipingSH.ResumeLayout(False)
        Me.gBox_pipingSH.PerformLayout()
        CType(Me.ud_MT2pipSHseas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_LTpipSHseas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_MTpipSHseas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gBox_capStep.ResumeLayout(False)
        Me.gBox_capStep.PerformLayout()
        CType(Me.ud_minCapStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gBox_DTapHR.ResumeLayout(False)
        Me.gBox_DTapHR.PerformLayout()
        CType(Me.ud_pHRmin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_pHRmax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_apHR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gBox_Option_Selection As System.Windows.Forms.GroupBox
    Friend WithEvents ck_OptionSelection_1 As System.Windows.Forms.CheckBox
    Friend WithEvents ck_OptionSelection_2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd_Ok As System.Windows.Forms.Button
    Friend WithEvents gBox_DPint As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_minDPint As System.Windows.Forms.Label
    Friend WithEvents ud_minDPint As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_maxDPint As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_maxDPint As System.Windows.Forms.Label
    Friend WithEvents gBox_pipingSH As System.Windows.Forms.GroupBox
    Friend WithEvents ud_LTpipSHseas As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ud_MTpipSHseas As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gBox_capStep As System.Windows.Forms.GroupBox
    Friend WithEvents ud_minCapStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ck_FGTpOpt As System.Windows.Forms.CheckBox
    Friend WithEvents gBox_DTapHR As System.Windows.Forms.GroupBox
    Friend WithEvents ud_pHRmax As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_pHRmax As System.Windows.Forms.Label
    Friend WithEvents ud_apHR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_apHR As System.Windows.Forms.Label
    Friend WithEvents ud_pHRmin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_pHRmin As System.Windows.Forms.Label
    Friend WithEvents lbl__MTpipSHseas As System.Windows.Forms.Label
    Friend WithEvents lbl__LTpipSHseas As System.Windows.Forms.Label
    Friend WithEvents lbl__MT2pipSHseas As System.Windows.Forms.Label
    Friend WithEvents ud_MT2pipSHseas As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
