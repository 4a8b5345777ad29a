<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OilCoolerScreen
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
    'Non modificarla all'interno dell'editor del codice
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_OilCoolerScreen))
        Me.box_OilCoolerName = New System.Windows.Forms.ComboBox()
        Me.lbl_OilCoolerName = New System.Windows.Forms.Label()
        Me.tblOilCooler = New System.Windows.Forms.DataGridView()
        Me.opt_Air = New System.Windows.Forms.RadioButton()
        Me.opt_water = New System.Windows.Forms.RadioButton()
        Me.lbl_InletTemp = New System.Windows.Forms.Label()
        Me.ud_Tamb = New System.Windows.Forms.NumericUpDown()
        Me.cmd_Print = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.lbl_Ta_UM = New System.Windows.Forms.Label()
        Me.cmd_Export = New System.Windows.Forms.Button()
        Me.cmd_InfoOilCooler = New System.Windows.Forms.Button()
        CType(Me.tblOilCooler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Tamb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'box_OilCoolerName
        '
        Me.box_OilCoolerName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_OilCoolerName.FormattingEnabled = True
        Me.box_OilCoolerName.Location = New System.Drawing.Point(322, 5)
        Me.box_OilCoolerName.Name = "box_OilCoolerName"
        Me.box_OilCoolerName.Size = New System.Drawing.Size(112, 21)
        Me.box_OilCoolerName.TabIndex = 104
        '
        'lbl_OilCoolerName
        '
        Me.lbl_OilCoolerName.AutoSize = True
        Me.lbl_OilCoolerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_OilCoolerName.Location = New System.Drawing.Point(15, 8)
        Me.lbl_OilCoolerName.Name = "lbl_OilCoolerName"
        Me.lbl_OilCoolerName.Size = New System.Drawing.Size(102, 13)
        Me.lbl_OilCoolerName.TabIndex = 103
        Me.lbl_OilCoolerName.Text = "Oil cooler model:"
        '
        'tblOilCooler
        '
        Me.tblOilCooler.AllowUserToAddRows = False
        Me.tblOilCooler.AllowUserToDeleteRows = False
        Me.tblOilCooler.AllowUserToResizeColumns = False
        Me.tblOilCooler.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.tblOilCooler.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.tblOilCooler.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblOilCooler.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tblOilCooler.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.tblOilCooler.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblOilCooler.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblOilCooler.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.tblOilCooler.ColumnHeadersHeight = 22
        Me.tblOilCooler.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tblOilCooler.ColumnHeadersVisible = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblOilCooler.DefaultCellStyle = DataGridViewCellStyle3
        Me.tblOilCooler.EnableHeadersVisualStyles = False
        Me.tblOilCooler.GridColor = System.Drawing.Color.SteelBlue
        Me.tblOilCooler.Location = New System.Drawing.Point(12, 59)
        Me.tblOilCooler.Name = "tblOilCooler"
        Me.tblOilCooler.ReadOnly = True
        Me.tblOilCooler.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.tblOilCooler.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.tblOilCooler.RowHeadersVisible = False
        Me.tblOilCooler.RowHeadersWidth = 200
        Me.tblOilCooler.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tblOilCooler.RowTemplate.ReadOnly = True
        Me.tblOilCooler.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblOilCooler.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblOilCooler.ShowCellErrors = False
        Me.tblOilCooler.ShowCellToolTips = False
        Me.tblOilCooler.ShowEditingIcon = False
        Me.tblOilCooler.ShowRowErrors = False
        Me.tblOilCooler.Size = New System.Drawing.Size(621, 620)
        Me.tblOilCooler.TabIndex = 102
        '
        'opt_Air
        '
        Me.opt_Air.AutoSize = True
        Me.opt_Air.Location = New System.Drawing.Point(476, 6)
        Me.opt_Air.Name = "opt_Air"
        Me.opt_Air.Size = New System.Drawing.Size(72, 17)
        Me.opt_Air.TabIndex = 105
        Me.opt_Air.TabStop = True
        Me.opt_Air.Text = "Air cooled"
        Me.opt_Air.UseVisualStyleBackColor = True
        '
        'opt_water
        '
        Me.opt_water.AutoSize = True
        Me.opt_water.Location = New System.Drawing.Point(476, 32)
        Me.opt_water.Name = "opt_water"
        Me.opt_water.Size = New System.Drawing.Size(89, 17)
        Me.opt_water.TabIndex = 106
        Me.opt_water.TabStop = True
        Me.opt_water.Text = "Water cooled"
        Me.opt_water.UseVisualStyleBackColor = True
        '
        'lbl_InletTemp
        '
        Me.lbl_InletTemp.AutoSize = True
        Me.lbl_InletTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InletTemp.Location = New System.Drawing.Point(15, 33)
        Me.lbl_InletTemp.Name = "lbl_InletTemp"
        Me.lbl_InletTemp.Size = New System.Drawing.Size(125, 13)
        Me.lbl_InletTemp.TabIndex = 107
        Me.lbl_InletTemp.Text = "Air inlet temperature:"
        '
        'ud_Tamb
        '
        Me.ud_Tamb.DecimalPlaces = 1
        Me.ud_Tamb.Location = New System.Drawing.Point(322, 30)
        Me.ud_Tamb.Name = "ud_Tamb"
        Me.ud_Tamb.Size = New System.Drawing.Size(112, 20)
        Me.ud_Tamb.TabIndex = 108
        Me.ud_Tamb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Tamb.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'cmd_Print
        '
        Me.cmd_Print.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Print.ForeColor = System.Drawing.Color.Black
        Me.cmd_Print.Location = New System.Drawing.Point(552, 685)
        Me.cmd_Print.Name = "cmd_Print"
        Me.cmd_Print.Size = New System.Drawing.Size(81, 22)
        Me.cmd_Print.TabIndex = 127
        Me.cmd_Print.TabStop = False
        Me.cmd_Print.Text = "Print"
        Me.cmd_Print.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Print.UseVisualStyleBackColor = False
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
        'lbl_Ta_UM
        '
        Me.lbl_Ta_UM.AutoSize = True
        Me.lbl_Ta_UM.Location = New System.Drawing.Point(434, 32)
        Me.lbl_Ta_UM.Name = "lbl_Ta_UM"
        Me.lbl_Ta_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_Ta_UM.TabIndex = 128
        Me.lbl_Ta_UM.Text = "°C"
        '
        'cmd_Export
        '
        Me.cmd_Export.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Export.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Export.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Export.ForeColor = System.Drawing.Color.Black
        Me.cmd_Export.Location = New System.Drawing.Point(466, 685)
        Me.cmd_Export.Name = "cmd_Export"
        Me.cmd_Export.Size = New System.Drawing.Size(81, 22)
        Me.cmd_Export.TabIndex = 129
        Me.cmd_Export.TabStop = False
        Me.cmd_Export.Text = "Export"
        Me.cmd_Export.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Export.UseVisualStyleBackColor = False
        '
        'cmd_InfoOilCooler
        '
        Me.cmd_InfoOilCooler.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_InfoOilCooler.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_InfoOilCooler.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_InfoOilCooler.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_InfoOilCooler.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_InfoOilCooler.ForeColor = System.Drawing.Color.Black
        Me.cmd_InfoOilCooler.Location = New System.Drawing.Point(380, 685)
        Me.cmd_InfoOilCooler.Name = "cmd_InfoOilCooler"
        Me.cmd_InfoOilCooler.Size = New System.Drawing.Size(81, 22)
        Me.cmd_InfoOilCooler.TabIndex = 130
        Me.cmd_InfoOilCooler.TabStop = False
        Me.cmd_InfoOilCooler.Text = "Tech. Info"
        Me.cmd_InfoOilCooler.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_InfoOilCooler.UseVisualStyleBackColor = False
        '
        'frm_OilCoolerScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(645, 712)
        Me.Controls.Add(Me.cmd_InfoOilCooler)
        Me.Controls.Add(Me.cmd_Export)
        Me.Controls.Add(Me.lbl_Ta_UM)
        Me.Controls.Add(Me.cmd_Print)
        Me.Controls.Add(Me.ud_Tamb)
        Me.Controls.Add(Me.lbl_InletTemp)
        Me.Controls.Add(Me.opt_water)
        Me.Controls.Add(Me.opt_Air)
        Me.Controls.Add(Me.box_OilCoolerName)
        Me.Controls.Add(Me.lbl_OilCoolerName)
        Me.Controls.Add(Me.tblOilCooler)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_OilCoolerScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Oil Cooler Selection"
        CType(Me.tblOilCooler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Tamb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents box_OilCoolerName As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_OilCoolerName As System.Windows.Forms.Label
    Friend WithEvents tblOilCooler As System.Windows.Forms.DataGridView
    Friend WithEvents opt_Air As System.Windows.Forms.RadioButton
    Friend WithEvents opt_water As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_InletTemp As System.Windows.Forms.Label
    Friend WithEvents ud_Tamb As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmd_Print As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lbl_Ta_UM As System.Windows.Forms.Label
    Friend WithEvents cmd_Export As System.Windows.Forms.Button
    Friend WithEvents cmd_InfoOilCooler As System.Windows.Forms.Button
End Class
