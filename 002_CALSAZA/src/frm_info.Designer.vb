<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_info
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_info))
        Me.tblPerformance = New System.Windows.Forms.DataGridView()
        Me.tblPerformanceDetails = New System.Windows.Forms.DataGridView()
        CType(Me.tblPerformance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblPerformanceDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tblPerformance
        '
        Me.tblPerformance.AllowUserToAddRows = False
        Me.tblPerformance.AllowUserToDeleteRows = False
        Me.tblPerformance.AllowUserToResizeColumns = False
        Me.tblPerformance.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.tblPerformance.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.tblPerformance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tblPerformance.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.tblPerformance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblPerformance.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblPerformance.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.tblPerformance.ColumnHeadersHeight = 22
        Me.tblPerformance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblPerformance.DefaultCellStyle = DataGridViewCellStyle1
        Me.tblPerformance.EnableHeadersVisualStyles = False
        Me.tblPerformance.GridColor = System.Drawing.Color.SteelBlue
        Me.tblPerformance.Location = New System.Drawing.Point(12, 12)
        Me.tblPerformance.Name = "tblPerformance"
        Me.tblPerformance.ReadOnly = True
        Me.tblPerformance.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.tblPerformance.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.tblPerformance.RowHeadersWidth = 200
        Me.tblPerformance.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tblPerformance.RowTemplate.Height = 20
        Me.tblPerformance.RowTemplate.ReadOnly = True
        Me.tblPerformance.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblPerformance.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tblPerformance.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblPerformance.ShowCellErrors = False
        Me.tblPerformance.ShowCellToolTips = False
        Me.tblPerformance.ShowEditingIcon = False
        Me.tblPerformance.ShowRowErrors = False
        Me.tblPerformance.Size = New System.Drawing.Size(415, 703)
        Me.tblPerformance.TabIndex = 91
        '
        'tblPerformanceDetails
        '
        Me.tblPerformanceDetails.AllowUserToAddRows = False
        Me.tblPerformanceDetails.AllowUserToDeleteRows = False
        Me.tblPerformanceDetails.AllowUserToResizeColumns = False
        Me.tblPerformanceDetails.AllowUserToResizeRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.tblPerformanceDetails.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.tblPerformanceDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPerformanceDetails.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.tblPerformanceDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblPerformanceDetails.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblPerformanceDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.tblPerformanceDetails.ColumnHeadersHeight = 22
        Me.tblPerformanceDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblPerformanceDetails.DefaultCellStyle = DataGridViewCellStyle6
        Me.tblPerformanceDetails.EnableHeadersVisualStyles = False
        Me.tblPerformanceDetails.GridColor = System.Drawing.Color.SteelBlue
        Me.tblPerformanceDetails.Location = New System.Drawing.Point(435, 12)
        Me.tblPerformanceDetails.Name = "tblPerformanceDetails"
        Me.tblPerformanceDetails.ReadOnly = True
        Me.tblPerformanceDetails.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.tblPerformanceDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.tblPerformanceDetails.RowHeadersVisible = False
        Me.tblPerformanceDetails.RowHeadersWidth = 200
        Me.tblPerformanceDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tblPerformanceDetails.RowTemplate.Height = 20
        Me.tblPerformanceDetails.RowTemplate.ReadOnly = True
        Me.tblPerformanceDetails.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblPerformanceDetails.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.tblPerformanceDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblPerformanceDetails.ShowCellErrors = False
        Me.tblPerformanceDetails.ShowCellToolTips = False
        Me.tblPerformanceDetails.ShowEditingIcon = False
        Me.tblPerformanceDetails.ShowRowErrors = False
        Me.tblPerformanceDetails.Size = New System.Drawing.Size(571, 703)
        Me.tblPerformanceDetails.TabIndex = 92
        '
        'frm_info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1018, 727)
        Me.Controls.Add(Me.tblPerformanceDetails)
        Me.Controls.Add(Me.tblPerformance)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_info"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Details"
        CType(Me.tblPerformance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblPerformanceDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblPerformance As DataGridView
    Friend WithEvents tblPerformanceDetails As DataGridView
End Class
