<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OilSepScreen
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_OilSepScreen))
        Me.lbl_OilSepName = New System.Windows.Forms.Label()
        Me.tblOilSeparator = New System.Windows.Forms.DataGridView()
        Me.box_OilSepName = New System.Windows.Forms.ComboBox()
        Me.cmd_Print = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.cmd_Export = New System.Windows.Forms.Button()
        Me.cmd_PDF = New System.Windows.Forms.Button()
        CType(Me.tblOilSeparator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_OilSepName
        '
        Me.lbl_OilSepName.AutoSize = True
        Me.lbl_OilSepName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_OilSepName.Location = New System.Drawing.Point(15, 13)
        Me.lbl_OilSepName.Name = "lbl_OilSepName"
        Me.lbl_OilSepName.Size = New System.Drawing.Size(120, 13)
        Me.lbl_OilSepName.TabIndex = 99
        Me.lbl_OilSepName.Text = "Oil separator model:"
        '
        'tblOilSeparator
        '
        Me.tblOilSeparator.AllowUserToAddRows = False
        Me.tblOilSeparator.AllowUserToDeleteRows = False
        Me.tblOilSeparator.AllowUserToResizeColumns = False
        Me.tblOilSeparator.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.tblOilSeparator.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.tblOilSeparator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tblOilSeparator.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tblOilSeparator.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.tblOilSeparator.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblOilSeparator.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblOilSeparator.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.tblOilSeparator.ColumnHeadersHeight = 22
        Me.tblOilSeparator.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tblOilSeparator.ColumnHeadersVisible = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblOilSeparator.DefaultCellStyle = DataGridViewCellStyle7
        Me.tblOilSeparator.EnableHeadersVisualStyles = False
        Me.tblOilSeparator.GridColor = System.Drawing.Color.SteelBlue
        Me.tblOilSeparator.Location = New System.Drawing.Point(12, 37)
        Me.tblOilSeparator.Name = "tblOilSeparator"
        Me.tblOilSeparator.ReadOnly = True
        Me.tblOilSeparator.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        Me.tblOilSeparator.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.tblOilSeparator.RowHeadersVisible = False
        Me.tblOilSeparator.RowHeadersWidth = 200
        Me.tblOilSeparator.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tblOilSeparator.RowTemplate.ReadOnly = True
        Me.tblOilSeparator.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblOilSeparator.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblOilSeparator.ShowCellErrors = False
        Me.tblOilSeparator.ShowCellToolTips = False
        Me.tblOilSeparator.ShowEditingIcon = False
        Me.tblOilSeparator.ShowRowErrors = False
        Me.tblOilSeparator.Size = New System.Drawing.Size(621, 404)
        Me.tblOilSeparator.TabIndex = 97
        '
        'box_OilSepName
        '
        Me.box_OilSepName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_OilSepName.FormattingEnabled = True
        Me.box_OilSepName.Location = New System.Drawing.Point(152, 10)
        Me.box_OilSepName.Name = "box_OilSepName"
        Me.box_OilSepName.Size = New System.Drawing.Size(112, 21)
        Me.box_OilSepName.TabIndex = 101
        '
        'cmd_Print
        '
        Me.cmd_Print.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Print.ForeColor = System.Drawing.Color.Black
        Me.cmd_Print.Location = New System.Drawing.Point(552, 447)
        Me.cmd_Print.Name = "cmd_Print"
        Me.cmd_Print.Size = New System.Drawing.Size(81, 22)
        Me.cmd_Print.TabIndex = 126
        Me.cmd_Print.TabStop = False
        Me.cmd_Print.Text = "Print"
        Me.cmd_Print.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Print.UseVisualStyleBackColor = False
        '
        'PrintDocument1
        '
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
        'cmd_Export
        '
        Me.cmd_Export.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Export.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Export.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Export.ForeColor = System.Drawing.Color.Black
        Me.cmd_Export.Location = New System.Drawing.Point(465, 447)
        Me.cmd_Export.Name = "cmd_Export"
        Me.cmd_Export.Size = New System.Drawing.Size(81, 22)
        Me.cmd_Export.TabIndex = 127
        Me.cmd_Export.TabStop = False
        Me.cmd_Export.Text = "Export"
        Me.cmd_Export.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Export.UseVisualStyleBackColor = False
        '
        'cmd_PDF
        '
        Me.cmd_PDF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_PDF.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_PDF.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_PDF.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_PDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_PDF.ForeColor = System.Drawing.Color.Black
        Me.cmd_PDF.Location = New System.Drawing.Point(378, 447)
        Me.cmd_PDF.Name = "cmd_PDF"
        Me.cmd_PDF.Size = New System.Drawing.Size(81, 22)
        Me.cmd_PDF.TabIndex = 128
        Me.cmd_PDF.TabStop = False
        Me.cmd_PDF.Text = "Tech. Info"
        Me.cmd_PDF.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_PDF.UseVisualStyleBackColor = False
        '
        'frm_OilSepScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(645, 481)
        Me.Controls.Add(Me.cmd_PDF)
        Me.Controls.Add(Me.cmd_Export)
        Me.Controls.Add(Me.cmd_Print)
        Me.Controls.Add(Me.box_OilSepName)
        Me.Controls.Add(Me.lbl_OilSepName)
        Me.Controls.Add(Me.tblOilSeparator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_OilSepScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Oil separator selection"
        CType(Me.tblOilSeparator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_OilSepName As System.Windows.Forms.Label
    Friend WithEvents tblOilSeparator As System.Windows.Forms.DataGridView
    Friend WithEvents box_OilSepName As System.Windows.Forms.ComboBox
    Friend WithEvents cmd_Print As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents cmd_Export As System.Windows.Forms.Button
    Friend WithEvents cmd_PDF As System.Windows.Forms.Button
End Class
