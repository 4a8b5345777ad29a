<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main_Prev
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main_Prev))
        Me.cmd_NoFGas = New System.Windows.Forms.Button()
        Me.cmd_1MT = New System.Windows.Forms.Button()
        Me.cmd_2MT = New System.Windows.Forms.Button()
        Me.cmd_3MT = New System.Windows.Forms.Button()
        Me.cmd_2MT_Boost = New System.Windows.Forms.Button()
        Me.cmd_3MT_Boost = New System.Windows.Forms.Button()
        Me.cmd_1MT_B = New System.Windows.Forms.Button()
        Me.cmd_Exit = New System.Windows.Forms.Button()
        Me.lbl_title = New System.Windows.Forms.Label()
        Me.lbl_logo = New System.Windows.Forms.Label()
        Me.pBox_Logo_Prev = New System.Windows.Forms.PictureBox()
        Me.pBox_System_Prev = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pBox_Logo_CO2 = New System.Windows.Forms.PictureBox()
        Me.cmd_1MT_E = New System.Windows.Forms.Button()
        Me.cmd_1MT_B_E = New System.Windows.Forms.Button()
        Me.cmd_2MT_Eco = New System.Windows.Forms.Button()
        Me.cmd_3MT_Boost_Eco = New System.Windows.Forms.Button()
        Me.cmd_3MT_Eco = New System.Windows.Forms.Button()
        Me.cmd_2MT_Boost_Eco = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lbl_elTitle = New System.Windows.Forms.Label()
        Me.cmd_1MT_B_onlyLT = New System.Windows.Forms.Button()
        CType(Me.pBox_Logo_Prev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_System_Prev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_Logo_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_NoFGas
        '
        Me.cmd_NoFGas.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_NoFGas.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_NoFGas.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_NoFGas.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmd_NoFGas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_NoFGas.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.cmd_NoFGas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_NoFGas.Location = New System.Drawing.Point(91, 341)
        Me.cmd_NoFGas.Name = "cmd_NoFGas"
        Me.cmd_NoFGas.Size = New System.Drawing.Size(416, 37)
        Me.cmd_NoFGas.TabIndex = 1
        Me.cmd_NoFGas.TabStop = False
        Me.cmd_NoFGas.Text = "Standard Transcritical Cycle"
        Me.cmd_NoFGas.UseVisualStyleBackColor = False
        '
        'cmd_1MT
        '
        Me.cmd_1MT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_1MT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmd_1MT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_1MT.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.cmd_1MT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_1MT.Location = New System.Drawing.Point(91, 388)
        Me.cmd_1MT.Name = "cmd_1MT"
        Me.cmd_1MT.Size = New System.Drawing.Size(416, 37)
        Me.cmd_1MT.TabIndex = 2
        Me.cmd_1MT.TabStop = False
        Me.cmd_1MT.Text = "Flash Gas Bypass "
        Me.cmd_1MT.UseVisualStyleBackColor = False
        '
        'cmd_2MT
        '
        Me.cmd_2MT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_2MT.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_2MT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_2MT.Location = New System.Drawing.Point(538, 248)
        Me.cmd_2MT.Name = "cmd_2MT"
        Me.cmd_2MT.Size = New System.Drawing.Size(18, 18)
        Me.cmd_2MT.TabIndex = 5
        Me.cmd_2MT.TabStop = False
        Me.cmd_2MT.Text = "Flash Gas Bypass "
        Me.cmd_2MT.UseVisualStyleBackColor = False
        Me.cmd_2MT.Visible = False
        '
        'cmd_3MT
        '
        Me.cmd_3MT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_3MT.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_3MT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_3MT.Location = New System.Drawing.Point(562, 248)
        Me.cmd_3MT.Name = "cmd_3MT"
        Me.cmd_3MT.Size = New System.Drawing.Size(18, 18)
        Me.cmd_3MT.TabIndex = 6
        Me.cmd_3MT.TabStop = False
        Me.cmd_3MT.Text = "Flash Gas Bypass "
        Me.cmd_3MT.UseVisualStyleBackColor = False
        Me.cmd_3MT.Visible = False
        '
        'cmd_2MT_Boost
        '
        Me.cmd_2MT_Boost.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT_Boost.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT_Boost.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT_Boost.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT_Boost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_2MT_Boost.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_2MT_Boost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_2MT_Boost.Location = New System.Drawing.Point(538, 296)
        Me.cmd_2MT_Boost.Name = "cmd_2MT_Boost"
        Me.cmd_2MT_Boost.Size = New System.Drawing.Size(18, 18)
        Me.cmd_2MT_Boost.TabIndex = 7
        Me.cmd_2MT_Boost.TabStop = False
        Me.cmd_2MT_Boost.Text = "Flash Gas Bypass with Low Temperature (Booster)"
        Me.cmd_2MT_Boost.UseVisualStyleBackColor = False
        Me.cmd_2MT_Boost.Visible = False
        '
        'cmd_3MT_Boost
        '
        Me.cmd_3MT_Boost.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT_Boost.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT_Boost.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT_Boost.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT_Boost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_3MT_Boost.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_3MT_Boost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_3MT_Boost.Location = New System.Drawing.Point(562, 296)
        Me.cmd_3MT_Boost.Name = "cmd_3MT_Boost"
        Me.cmd_3MT_Boost.Size = New System.Drawing.Size(18, 18)
        Me.cmd_3MT_Boost.TabIndex = 8
        Me.cmd_3MT_Boost.TabStop = False
        Me.cmd_3MT_Boost.Text = "Flash Gas Bypass with Low Temperature (Booster)"
        Me.cmd_3MT_Boost.UseVisualStyleBackColor = False
        Me.cmd_3MT_Boost.Visible = False
        '
        'cmd_1MT_B
        '
        Me.cmd_1MT_B.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_B.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_1MT_B.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_B.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmd_1MT_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_1MT_B.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.cmd_1MT_B.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_1MT_B.Location = New System.Drawing.Point(91, 482)
        Me.cmd_1MT_B.Name = "cmd_1MT_B"
        Me.cmd_1MT_B.Size = New System.Drawing.Size(416, 37)
        Me.cmd_1MT_B.TabIndex = 4
        Me.cmd_1MT_B.TabStop = False
        Me.cmd_1MT_B.Text = "Flash Gas Bypass with Low Temperature (Booster)"
        Me.cmd_1MT_B.UseVisualStyleBackColor = False
        '
        'cmd_Exit
        '
        Me.cmd_Exit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Exit.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Exit.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Exit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Exit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Exit.ForeColor = System.Drawing.Color.White
        Me.cmd_Exit.Location = New System.Drawing.Point(911, 646)
        Me.cmd_Exit.Name = "cmd_Exit"
        Me.cmd_Exit.Size = New System.Drawing.Size(166, 27)
        Me.cmd_Exit.TabIndex = 12
        Me.cmd_Exit.Text = "Exit"
        Me.cmd_Exit.UseVisualStyleBackColor = False
        '
        'lbl_title
        '
        Me.lbl_title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_title.BackColor = System.Drawing.Color.SteelBlue
        Me.lbl_title.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lbl_title.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_title.Location = New System.Drawing.Point(12, 9)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Size = New System.Drawing.Size(1065, 27)
        Me.lbl_title.TabIndex = 13
        Me.lbl_title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_logo
        '
        Me.lbl_logo.BackColor = System.Drawing.Color.SteelBlue
        Me.lbl_logo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_logo.ForeColor = System.Drawing.Color.White
        Me.lbl_logo.Location = New System.Drawing.Point(14, 193)
        Me.lbl_logo.Name = "lbl_logo"
        Me.lbl_logo.Size = New System.Drawing.Size(1063, 27)
        Me.lbl_logo.TabIndex = 14
        Me.lbl_logo.Text = "Welrevio Selection Software - Carbon Dioxide"
        Me.lbl_logo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pBox_Logo_Prev
        '
        Me.pBox_Logo_Prev.Location = New System.Drawing.Point(443, 43)
        Me.pBox_Logo_Prev.Name = "pBox_Logo_Prev"
        Me.pBox_Logo_Prev.Size = New System.Drawing.Size(407, 142)
        Me.pBox_Logo_Prev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pBox_Logo_Prev.TabIndex = 0
        Me.pBox_Logo_Prev.TabStop = False
        '
        'pBox_System_Prev
        '
        Me.pBox_System_Prev.BackColor = System.Drawing.Color.White
        Me.pBox_System_Prev.Location = New System.Drawing.Point(586, 223)
        Me.pBox_System_Prev.Name = "pBox_System_Prev"
        Me.pBox_System_Prev.Size = New System.Drawing.Size(492, 417)
        Me.pBox_System_Prev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pBox_System_Prev.TabIndex = 11
        Me.pBox_System_Prev.TabStop = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.SteelBlue
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(739, 645)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(166, 27)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Check Update"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'pBox_Logo_CO2
        '
        Me.pBox_Logo_CO2.Location = New System.Drawing.Point(295, 43)
        Me.pBox_Logo_CO2.Name = "pBox_Logo_CO2"
        Me.pBox_Logo_CO2.Size = New System.Drawing.Size(142, 142)
        Me.pBox_Logo_CO2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pBox_Logo_CO2.TabIndex = 17
        Me.pBox_Logo_CO2.TabStop = False
        '
        'cmd_1MT_E
        '
        Me.cmd_1MT_E.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_E.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_1MT_E.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_E.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmd_1MT_E.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_1MT_E.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.cmd_1MT_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_1MT_E.Location = New System.Drawing.Point(91, 435)
        Me.cmd_1MT_E.Name = "cmd_1MT_E"
        Me.cmd_1MT_E.Size = New System.Drawing.Size(416, 37)
        Me.cmd_1MT_E.TabIndex = 3
        Me.cmd_1MT_E.TabStop = False
        Me.cmd_1MT_E.Text = "Parallel Compression "
        Me.cmd_1MT_E.UseVisualStyleBackColor = False
        '
        'cmd_1MT_B_E
        '
        Me.cmd_1MT_B_E.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_B_E.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_1MT_B_E.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_B_E.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmd_1MT_B_E.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_1MT_B_E.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.cmd_1MT_B_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_1MT_B_E.Location = New System.Drawing.Point(91, 529)
        Me.cmd_1MT_B_E.Name = "cmd_1MT_B_E"
        Me.cmd_1MT_B_E.Size = New System.Drawing.Size(416, 37)
        Me.cmd_1MT_B_E.TabIndex = 5
        Me.cmd_1MT_B_E.TabStop = False
        Me.cmd_1MT_B_E.Text = "Parallel Compression with Low Temperature (Booster)"
        Me.cmd_1MT_B_E.UseVisualStyleBackColor = False
        '
        'cmd_2MT_Eco
        '
        Me.cmd_2MT_Eco.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT_Eco.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT_Eco.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT_Eco.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT_Eco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_2MT_Eco.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_2MT_Eco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_2MT_Eco.Location = New System.Drawing.Point(538, 272)
        Me.cmd_2MT_Eco.Name = "cmd_2MT_Eco"
        Me.cmd_2MT_Eco.Size = New System.Drawing.Size(18, 18)
        Me.cmd_2MT_Eco.TabIndex = 20
        Me.cmd_2MT_Eco.TabStop = False
        Me.cmd_2MT_Eco.Text = "Parallel Compression "
        Me.cmd_2MT_Eco.UseVisualStyleBackColor = False
        Me.cmd_2MT_Eco.Visible = False
        '
        'cmd_3MT_Boost_Eco
        '
        Me.cmd_3MT_Boost_Eco.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT_Boost_Eco.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT_Boost_Eco.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT_Boost_Eco.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT_Boost_Eco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_3MT_Boost_Eco.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_3MT_Boost_Eco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_3MT_Boost_Eco.Location = New System.Drawing.Point(562, 320)
        Me.cmd_3MT_Boost_Eco.Name = "cmd_3MT_Boost_Eco"
        Me.cmd_3MT_Boost_Eco.Size = New System.Drawing.Size(18, 18)
        Me.cmd_3MT_Boost_Eco.TabIndex = 21
        Me.cmd_3MT_Boost_Eco.TabStop = False
        Me.cmd_3MT_Boost_Eco.Text = "Parallel Compression Low Temperature (Booster)"
        Me.cmd_3MT_Boost_Eco.UseVisualStyleBackColor = False
        Me.cmd_3MT_Boost_Eco.Visible = False
        '
        'cmd_3MT_Eco
        '
        Me.cmd_3MT_Eco.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT_Eco.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT_Eco.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_3MT_Eco.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_3MT_Eco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_3MT_Eco.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_3MT_Eco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_3MT_Eco.Location = New System.Drawing.Point(562, 272)
        Me.cmd_3MT_Eco.Name = "cmd_3MT_Eco"
        Me.cmd_3MT_Eco.Size = New System.Drawing.Size(18, 18)
        Me.cmd_3MT_Eco.TabIndex = 22
        Me.cmd_3MT_Eco.TabStop = False
        Me.cmd_3MT_Eco.Text = "Parallel Compression "
        Me.cmd_3MT_Eco.UseVisualStyleBackColor = False
        Me.cmd_3MT_Eco.Visible = False
        '
        'cmd_2MT_Boost_Eco
        '
        Me.cmd_2MT_Boost_Eco.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT_Boost_Eco.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT_Boost_Eco.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_2MT_Boost_Eco.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_2MT_Boost_Eco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_2MT_Boost_Eco.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_2MT_Boost_Eco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_2MT_Boost_Eco.Location = New System.Drawing.Point(538, 320)
        Me.cmd_2MT_Boost_Eco.Name = "cmd_2MT_Boost_Eco"
        Me.cmd_2MT_Boost_Eco.Size = New System.Drawing.Size(18, 18)
        Me.cmd_2MT_Boost_Eco.TabIndex = 23
        Me.cmd_2MT_Boost_Eco.TabStop = False
        Me.cmd_2MT_Boost_Eco.Text = "Parallel Compression Low Temperature (Booster)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmd_2MT_Boost_Eco.UseVisualStyleBackColor = False
        Me.cmd_2MT_Boost_Eco.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(562, 224)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(18, 18)
        Me.Button2.TabIndex = 27
        Me.Button2.TabStop = False
        Me.Button2.Text = "Transcritical Cycle with 3 Medium Temperature Levels"
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(538, 224)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(18, 18)
        Me.Button3.TabIndex = 28
        Me.Button3.TabStop = False
        Me.Button3.Text = "Transcritical Cycle with 2 Medium Temperature Levels"
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'lbl_elTitle
        '
        Me.lbl_elTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl_elTitle.Font = New System.Drawing.Font("Calibri", 29.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_elTitle.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_elTitle.Location = New System.Drawing.Point(9, 260)
        Me.lbl_elTitle.Name = "lbl_elTitle"
        Me.lbl_elTitle.Size = New System.Drawing.Size(577, 57)
        Me.lbl_elTitle.TabIndex = 29
        Me.lbl_elTitle.Text = "Transcritical Cycle Simulation"
        Me.lbl_elTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_1MT_B_onlyLT
        '
        Me.cmd_1MT_B_onlyLT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_B_onlyLT.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_1MT_B_onlyLT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_1MT_B_onlyLT.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmd_1MT_B_onlyLT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_1MT_B_onlyLT.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.cmd_1MT_B_onlyLT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_1MT_B_onlyLT.Location = New System.Drawing.Point(91, 576)
        Me.cmd_1MT_B_onlyLT.Name = "cmd_1MT_B_onlyLT"
        Me.cmd_1MT_B_onlyLT.Size = New System.Drawing.Size(416, 37)
        Me.cmd_1MT_B_onlyLT.TabIndex = 30
        Me.cmd_1MT_B_onlyLT.TabStop = False
        Me.cmd_1MT_B_onlyLT.Text = "Transcritical Cycle with Low Temperature Only"
        Me.cmd_1MT_B_onlyLT.UseVisualStyleBackColor = False
        '
        'frm_Main_Prev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1089, 681)
        Me.Controls.Add(Me.cmd_1MT_B_onlyLT)
        Me.Controls.Add(Me.pBox_System_Prev)
        Me.Controls.Add(Me.lbl_elTitle)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmd_2MT_Boost_Eco)
        Me.Controls.Add(Me.cmd_3MT_Eco)
        Me.Controls.Add(Me.cmd_3MT_Boost_Eco)
        Me.Controls.Add(Me.cmd_2MT_Eco)
        Me.Controls.Add(Me.cmd_1MT_B_E)
        Me.Controls.Add(Me.cmd_1MT_E)
        Me.Controls.Add(Me.pBox_Logo_CO2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lbl_logo)
        Me.Controls.Add(Me.pBox_Logo_Prev)
        Me.Controls.Add(Me.lbl_title)
        Me.Controls.Add(Me.cmd_Exit)
        Me.Controls.Add(Me.cmd_1MT_B)
        Me.Controls.Add(Me.cmd_3MT_Boost)
        Me.Controls.Add(Me.cmd_2MT_Boost)
        Me.Controls.Add(Me.cmd_3MT)
        Me.Controls.Add(Me.cmd_2MT)
        Me.Controls.Add(Me.cmd_1MT)
        Me.Controls.Add(Me.cmd_NoFGas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Main_Prev"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Main"
        CType(Me.pBox_Logo_Prev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_System_Prev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_Logo_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pBox_Logo_Prev As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_NoFGas As System.Windows.Forms.Button
    Friend WithEvents cmd_1MT As System.Windows.Forms.Button
    Friend WithEvents cmd_2MT As System.Windows.Forms.Button
    Friend WithEvents cmd_3MT As System.Windows.Forms.Button
    Friend WithEvents cmd_2MT_Boost As System.Windows.Forms.Button
    Friend WithEvents cmd_3MT_Boost As System.Windows.Forms.Button
    Friend WithEvents cmd_1MT_B As System.Windows.Forms.Button
    Friend WithEvents pBox_System_Prev As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents lbl_title As System.Windows.Forms.Label
    Friend WithEvents lbl_logo As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pBox_Logo_CO2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_1MT_E As System.Windows.Forms.Button
    Friend WithEvents cmd_1MT_B_E As System.Windows.Forms.Button
    Friend WithEvents cmd_2MT_Eco As Button
    Friend WithEvents cmd_3MT_Boost_Eco As Button
    Friend WithEvents cmd_3MT_Eco As Button
    Friend WithEvents cmd_2MT_Boost_Eco As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents lbl_elTitle As Label
    Friend WithEvents cmd_1MT_B_onlyLT As Button
End Class
