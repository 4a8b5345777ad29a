<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_ZoomHP
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ZoomHP))
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim LegendItem8 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem9 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem10 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem11 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem12 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.cmd_PrintZoom = New System.Windows.Forms.Button()
        Me.PrintDialog2 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog2 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.ph_ChartZoom = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.ph_ChartZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_PrintZoom
        '
        Me.cmd_PrintZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_PrintZoom.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_PrintZoom.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_PrintZoom.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_PrintZoom.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_PrintZoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_PrintZoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_PrintZoom.ForeColor = System.Drawing.Color.White
        Me.cmd_PrintZoom.Location = New System.Drawing.Point(799, 661)
        Me.cmd_PrintZoom.Name = "cmd_PrintZoom"
        Me.cmd_PrintZoom.Size = New System.Drawing.Size(150, 35)
        Me.cmd_PrintZoom.TabIndex = 7
        Me.cmd_PrintZoom.Text = "Print"
        Me.cmd_PrintZoom.UseVisualStyleBackColor = False
        '
        'PrintDialog2
        '
        Me.PrintDialog2.UseEXDialog = True
        '
        'PrintPreviewDialog2
        '
        Me.PrintPreviewDialog2.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog2.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog2.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog2.Enabled = True
        Me.PrintPreviewDialog2.Icon = CType(resources.GetObject("PrintPreviewDialog2.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog2.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog2.Visible = False
        '
        'PrintDocument2
        '
        '
        'ph_ChartZoom
        '
        ChartArea3.AxisX.Crossing = -1.7976931348623157E+308R
        ChartArea3.AxisX.Interval = 10.0R
        ChartArea3.AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisX.IsStartedFromZero = False
        ChartArea3.AxisX.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisX.MajorGrid.Interval = 10.0R
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea3.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisX.Maximum = 650.0R
        ChartArea3.AxisX.Minimum = 50.0R
        ChartArea3.AxisX.Title = "Enthalpy [kJ/kg]"
        ChartArea3.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea3.AxisY.Interval = 5.0R
        ChartArea3.AxisY.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisY.MajorGrid.Interval = 5.0R
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea3.AxisY.MajorTickMark.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisY.Maximum = 150.0R
        ChartArea3.AxisY.Minimum = 0.0R
        ChartArea3.AxisY.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea3.AxisY.Title = "Pressure [bar]"
        ChartArea3.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea3.Name = "ChartArea1"
        Me.ph_ChartZoom.ChartAreas.Add(ChartArea3)
        legend3.BackColor = System.Drawing.Color.White
        LegendItem8.BorderColor = System.Drawing.Color.OrangeRed
        LegendItem8.BorderWidth = 2
        LegendItem8.Color = System.Drawing.Color.OrangeRed
        LegendItem8.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem8.Name = "Isotherms (T≤140°C)"
        LegendItem9.BorderWidth = 2
        LegendItem9.Color = System.Drawing.Color.Black
        LegendItem9.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem9.Name = "Isotherms (T>140°C)"
        LegendItem10.BorderWidth = 4
        LegendItem10.Color = System.Drawing.Color.Black
        LegendItem10.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem10.Name = "Saturation curve"
        LegendItem11.BorderColor = System.Drawing.Color.Maroon
        LegendItem11.BorderWidth = 6
        LegendItem11.Color = System.Drawing.Color.Maroon
        LegendItem11.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem11.Name = "Operating Cycle"
        LegendItem12.BorderColor = System.Drawing.Color.Blue
        LegendItem12.BorderWidth = 6
        LegendItem12.Color = System.Drawing.Color.Blue
        LegendItem12.Enabled = False
        LegendItem12.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem12.Name = "Low Temperature"
        legend3.CustomItems.Add(LegendItem8)
        legend3.CustomItems.Add(LegendItem9)
        legend3.CustomItems.Add(LegendItem10)
        legend3.CustomItems.Add(LegendItem11)
        legend3.CustomItems.Add(LegendItem12)
        legend3.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        legend3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        legend3.IsTextAutoFit = False
        legend3.MaximumAutoSize = 10.0!
        legend3.Name = "Legend1"
        legend3.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Tall
        Me.ph_ChartZoom.Legends.Add(legend3)
        Me.ph_ChartZoom.Location = New System.Drawing.Point(2, 3)
        Me.ph_ChartZoom.Name = "ph_ChartZoom"
        Series3.ChartArea = "ChartArea1"
        Series3.IsVisibleInLegend = False
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.ph_ChartZoom.Series.Add(Series3)
        Me.ph_ChartZoom.Size = New System.Drawing.Size(984, 698)
        Me.ph_ChartZoom.TabIndex = 8
        Me.ph_ChartZoom.Text = "Chart1"
        '
        'frm_ZoomHP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.ClientSize = New System.Drawing.Size(990, 703)
        Me.Controls.Add(Me.cmd_PrintZoom)
        Me.Controls.Add(Me.ph_ChartZoom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ZoomHP"
        Me.Text = "ph Diagram Zoom"
        CType(Me.ph_ChartZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmd_PrintZoom As System.Windows.Forms.Button
    Friend WithEvents PrintDialog2 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog2 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ph_ChartZoom As System.Windows.Forms.DataVisualization.Charting.Chart
End Class
