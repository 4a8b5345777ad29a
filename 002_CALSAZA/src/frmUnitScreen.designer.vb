<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitScreen
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnitScreen))
        Me.cmd_Save = New System.Windows.Forms.Button()
        Me.box_StandardSettings = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ud_TeStart = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Unit = New System.Windows.Forms.Label()
        Me.lbl_Precision = New System.Windows.Forms.Label()
        CType(Me.ud_TeStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_Save
        '
        Me.cmd_Save.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Save.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Save.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Save.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Save.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Save.ForeColor = System.Drawing.Color.Black
        Me.cmd_Save.Location = New System.Drawing.Point(12, 567)
        Me.cmd_Save.Name = "cmd_Save"
        Me.cmd_Save.Size = New System.Drawing.Size(305, 22)
        Me.cmd_Save.TabIndex = 126
        Me.cmd_Save.TabStop = False
        Me.cmd_Save.Text = "Save"
        Me.cmd_Save.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Save.UseVisualStyleBackColor = False
        '
        'box_StandardSettings
        '
        Me.box_StandardSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_StandardSettings.FormattingEnabled = True
        Me.box_StandardSettings.Items.AddRange(New Object() {"CUSTOM", "SI", "IP"})
        Me.box_StandardSettings.Location = New System.Drawing.Point(12, 6)
        Me.box_StandardSettings.Name = "box_StandardSettings"
        Me.box_StandardSettings.Size = New System.Drawing.Size(306, 21)
        Me.box_StandardSettings.TabIndex = 128
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 80)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 14, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 129
        Me.Label2.Text = "Temperature difference:"
        Me.Label2.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"CUSTOM", "SI", "IP"})
        Me.ComboBox1.Location = New System.Drawing.Point(139, 77)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox1.TabIndex = 140
        Me.ComboBox1.Visible = False
        '
        'ud_TeStart
        '
        Me.ud_TeStart.DecimalPlaces = 1
        Me.ud_TeStart.Location = New System.Drawing.Point(250, 78)
        Me.ud_TeStart.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ud_TeStart.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ud_TeStart.Name = "ud_TeStart"
        Me.ud_TeStart.Size = New System.Drawing.Size(68, 20)
        Me.ud_TeStart.TabIndex = 151
        Me.ud_TeStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_TeStart.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_TeStart.Visible = False
        '
        'lbl_Unit
        '
        Me.lbl_Unit.Location = New System.Drawing.Point(139, 52)
        Me.lbl_Unit.Name = "lbl_Unit"
        Me.lbl_Unit.Size = New System.Drawing.Size(105, 13)
        Me.lbl_Unit.TabIndex = 162
        Me.lbl_Unit.Text = "Unit"
        Me.lbl_Unit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_Precision
        '
        Me.lbl_Precision.Location = New System.Drawing.Point(250, 52)
        Me.lbl_Precision.Name = "lbl_Precision"
        Me.lbl_Precision.Size = New System.Drawing.Size(69, 13)
        Me.lbl_Precision.TabIndex = 163
        Me.lbl_Precision.Text = "Precision"
        Me.lbl_Precision.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmUnitScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(329, 601)
        Me.Controls.Add(Me.lbl_Precision)
        Me.Controls.Add(Me.lbl_Unit)
        Me.Controls.Add(Me.ud_TeStart)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.box_StandardSettings)
        Me.Controls.Add(Me.cmd_Save)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUnitScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Dimensional Units"
        CType(Me.ud_TeStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_Save As System.Windows.Forms.Button
    Friend WithEvents box_StandardSettings As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ud_TeStart As NumericUpDown
    Friend WithEvents lbl_Unit As Label
    Friend WithEvents lbl_Precision As Label
End Class
