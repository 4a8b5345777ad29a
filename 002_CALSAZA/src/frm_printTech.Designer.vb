<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_printTech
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_printTech))
        Me.cmd_Print = New System.Windows.Forms.Button()
        Me.txt_line3 = New System.Windows.Forms.TextBox()
        Me.txt_line2 = New System.Windows.Forms.TextBox()
        Me.txt_line1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_coupling = New System.Windows.Forms.Label()
        Me.ck_all = New System.Windows.Forms.CheckBox()
        Me.ck_perf = New System.Windows.Forms.CheckBox()
        Me.ck_lim = New System.Windows.Forms.CheckBox()
        Me.ck_char = New System.Windows.Forms.CheckBox()
        Me.ck_tech = New System.Windows.Forms.CheckBox()
        Me.ck_sound = New System.Windows.Forms.CheckBox()
        Me.ck_dim = New System.Windows.Forms.CheckBox()
        Me.ck_coup = New System.Windows.Forms.CheckBox()
        Me.ck_EcoD = New System.Windows.Forms.CheckBox()
        Me.ck_oilSep = New System.Windows.Forms.CheckBox()
        Me.ck_oilCool = New System.Windows.Forms.CheckBox()
        Me.ck_PI = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmd_Print
        '
        Me.cmd_Print.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Print.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Print.Location = New System.Drawing.Point(352, 7)
        Me.cmd_Print.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmd_Print.Name = "cmd_Print"
        Me.cmd_Print.Size = New System.Drawing.Size(105, 89)
        Me.cmd_Print.TabIndex = 13
        Me.cmd_Print.Text = "Print"
        Me.cmd_Print.UseVisualStyleBackColor = False
        '
        'txt_line3
        '
        Me.txt_line3.Location = New System.Drawing.Point(96, 71)
        Me.txt_line3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txt_line3.MaxLength = 25
        Me.txt_line3.Name = "txt_line3"
        Me.txt_line3.Size = New System.Drawing.Size(247, 22)
        Me.txt_line3.TabIndex = 12
        Me.txt_line3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_line2
        '
        Me.txt_line2.Location = New System.Drawing.Point(96, 39)
        Me.txt_line2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txt_line2.MaxLength = 25
        Me.txt_line2.Name = "txt_line2"
        Me.txt_line2.Size = New System.Drawing.Size(247, 22)
        Me.txt_line2.TabIndex = 11
        Me.txt_line2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_line1
        '
        Me.txt_line1.Location = New System.Drawing.Point(96, 7)
        Me.txt_line1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txt_line1.MaxLength = 25
        Me.txt_line1.Name = "txt_line1"
        Me.txt_line1.Size = New System.Drawing.Size(247, 22)
        Me.txt_line1.TabIndex = 10
        Me.txt_line1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 75)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Note:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 43)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Project:"
        '
        'lbl_coupling
        '
        Me.lbl_coupling.AutoSize = True
        Me.lbl_coupling.Location = New System.Drawing.Point(16, 11)
        Me.lbl_coupling.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_coupling.Name = "lbl_coupling"
        Me.lbl_coupling.Size = New System.Drawing.Size(72, 17)
        Me.lbl_coupling.TabIndex = 7
        Me.lbl_coupling.Text = "Customer:"
        '
        'ck_all
        '
        Me.ck_all.AutoSize = True
        Me.ck_all.Checked = True
        Me.ck_all.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_all.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ck_all.Location = New System.Drawing.Point(101, 117)
        Me.ck_all.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_all.Name = "ck_all"
        Me.ck_all.Size = New System.Drawing.Size(45, 21)
        Me.ck_all.TabIndex = 14
        Me.ck_all.Text = "All"
        Me.ck_all.UseVisualStyleBackColor = True
        '
        'ck_perf
        '
        Me.ck_perf.AutoSize = True
        Me.ck_perf.Checked = True
        Me.ck_perf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_perf.Location = New System.Drawing.Point(101, 160)
        Me.ck_perf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_perf.Name = "ck_perf"
        Me.ck_perf.Size = New System.Drawing.Size(145, 21)
        Me.ck_perf.TabIndex = 15
        Me.ck_perf.Text = "Performance Data"
        Me.ck_perf.UseVisualStyleBackColor = True
        '
        'ck_lim
        '
        Me.ck_lim.AutoSize = True
        Me.ck_lim.Checked = True
        Me.ck_lim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_lim.Location = New System.Drawing.Point(101, 191)
        Me.ck_lim.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_lim.Name = "ck_lim"
        Me.ck_lim.Size = New System.Drawing.Size(133, 21)
        Me.ck_lim.TabIndex = 16
        Me.ck_lim.Text = "Operating Limits"
        Me.ck_lim.UseVisualStyleBackColor = True
        '
        'ck_char
        '
        Me.ck_char.AutoSize = True
        Me.ck_char.Checked = True
        Me.ck_char.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_char.Location = New System.Drawing.Point(101, 222)
        Me.ck_char.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_char.Name = "ck_char"
        Me.ck_char.Size = New System.Drawing.Size(123, 21)
        Me.ck_char.TabIndex = 17
        Me.ck_char.Text = "Characteristics"
        Me.ck_char.UseVisualStyleBackColor = True
        '
        'ck_tech
        '
        Me.ck_tech.AutoSize = True
        Me.ck_tech.Checked = True
        Me.ck_tech.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_tech.Location = New System.Drawing.Point(261, 160)
        Me.ck_tech.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_tech.Name = "ck_tech"
        Me.ck_tech.Size = New System.Drawing.Size(125, 21)
        Me.ck_tech.TabIndex = 18
        Me.ck_tech.Text = "Technical Data"
        Me.ck_tech.UseVisualStyleBackColor = True
        '
        'ck_sound
        '
        Me.ck_sound.AutoSize = True
        Me.ck_sound.Checked = True
        Me.ck_sound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_sound.Location = New System.Drawing.Point(261, 191)
        Me.ck_sound.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_sound.Name = "ck_sound"
        Me.ck_sound.Size = New System.Drawing.Size(109, 21)
        Me.ck_sound.TabIndex = 19
        Me.ck_sound.Text = "Sound Level"
        Me.ck_sound.UseVisualStyleBackColor = True
        '
        'ck_dim
        '
        Me.ck_dim.AutoSize = True
        Me.ck_dim.Checked = True
        Me.ck_dim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_dim.Location = New System.Drawing.Point(261, 222)
        Me.ck_dim.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_dim.Name = "ck_dim"
        Me.ck_dim.Size = New System.Drawing.Size(103, 21)
        Me.ck_dim.TabIndex = 20
        Me.ck_dim.Text = "Dimensions"
        Me.ck_dim.UseVisualStyleBackColor = True
        '
        'ck_coup
        '
        Me.ck_coup.AutoSize = True
        Me.ck_coup.Checked = True
        Me.ck_coup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_coup.Location = New System.Drawing.Point(261, 283)
        Me.ck_coup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_coup.Name = "ck_coup"
        Me.ck_coup.Size = New System.Drawing.Size(85, 21)
        Me.ck_coup.TabIndex = 21
        Me.ck_coup.Text = "Coupling"
        Me.ck_coup.UseVisualStyleBackColor = True
        Me.ck_coup.Visible = False
        '
        'ck_EcoD
        '
        Me.ck_EcoD.AutoSize = True
        Me.ck_EcoD.Checked = True
        Me.ck_EcoD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_EcoD.Location = New System.Drawing.Point(261, 283)
        Me.ck_EcoD.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_EcoD.Name = "ck_EcoD"
        Me.ck_EcoD.Size = New System.Drawing.Size(96, 21)
        Me.ck_EcoD.TabIndex = 22
        Me.ck_EcoD.Text = "Ecodesign"
        Me.ck_EcoD.UseVisualStyleBackColor = True
        '
        'ck_oilSep
        '
        Me.ck_oilSep.AutoSize = True
        Me.ck_oilSep.Location = New System.Drawing.Point(261, 252)
        Me.ck_oilSep.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_oilSep.Name = "ck_oilSep"
        Me.ck_oilSep.Size = New System.Drawing.Size(114, 21)
        Me.ck_oilSep.TabIndex = 24
        Me.ck_oilSep.Text = "Oil Separator"
        Me.ck_oilSep.UseVisualStyleBackColor = True
        Me.ck_oilSep.Visible = False
        '
        'ck_oilCool
        '
        Me.ck_oilCool.AutoSize = True
        Me.ck_oilCool.Location = New System.Drawing.Point(101, 252)
        Me.ck_oilCool.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_oilCool.Name = "ck_oilCool"
        Me.ck_oilCool.Size = New System.Drawing.Size(92, 21)
        Me.ck_oilCool.TabIndex = 23
        Me.ck_oilCool.Text = "Oil Cooler"
        Me.ck_oilCool.UseVisualStyleBackColor = True
        Me.ck_oilCool.Visible = False
        '
        'ck_PI
        '
        Me.ck_PI.AutoSize = True
        Me.ck_PI.Checked = True
        Me.ck_PI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_PI.Location = New System.Drawing.Point(101, 283)
        Me.ck_PI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ck_PI.Name = "ck_PI"
        Me.ck_PI.Size = New System.Drawing.Size(108, 21)
        Me.ck_PI.TabIndex = 25
        Me.ck_PI.Text = "P&&I Diagram"
        Me.ck_PI.UseVisualStyleBackColor = True
        '
        'frm_printTech
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 309)
        Me.Controls.Add(Me.ck_PI)
        Me.Controls.Add(Me.ck_oilSep)
        Me.Controls.Add(Me.ck_oilCool)
        Me.Controls.Add(Me.ck_dim)
        Me.Controls.Add(Me.ck_sound)
        Me.Controls.Add(Me.ck_tech)
        Me.Controls.Add(Me.ck_char)
        Me.Controls.Add(Me.ck_lim)
        Me.Controls.Add(Me.ck_perf)
        Me.Controls.Add(Me.ck_all)
        Me.Controls.Add(Me.cmd_Print)
        Me.Controls.Add(Me.txt_line3)
        Me.Controls.Add(Me.txt_line2)
        Me.Controls.Add(Me.txt_line1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_coupling)
        Me.Controls.Add(Me.ck_EcoD)
        Me.Controls.Add(Me.ck_coup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_printTech"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Print Option"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_Print As Button
    Friend WithEvents txt_line3 As TextBox
    Friend WithEvents txt_line2 As TextBox
    Friend WithEvents txt_line1 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lbl_coupling As Label
    Friend WithEvents ck_all As CheckBox
    Friend WithEvents ck_perf As CheckBox
    Friend WithEvents ck_lim As CheckBox
    Friend WithEvents ck_char As CheckBox
    Friend WithEvents ck_tech As CheckBox
    Friend WithEvents ck_sound As CheckBox
    Friend WithEvents ck_dim As CheckBox
    Friend WithEvents ck_coup As CheckBox
    Friend WithEvents ck_EcoD As CheckBox
    Friend WithEvents ck_oilSep As CheckBox
    Friend WithEvents ck_oilCool As CheckBox
    Friend WithEvents ck_PI As CheckBox
End Class
