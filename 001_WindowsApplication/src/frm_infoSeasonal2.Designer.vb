<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_infoSeasonal2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_infoSeasonal2))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim LegendItem1 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem2 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem3 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendItem4 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Me.text_infoSeasonal = New System.Windows.Forms.RichTextBox()
        Me.ph_ChartSeasonal = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.ph_ChartSeasonal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'text_infoSeasonal
        '
        Me.text_infoSeasonal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_infoSeasonal.BackColor = System.Drawing.SystemColors.Window
        Me.text_infoSeasonal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.text_infoSeasonal.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.text_infoSeasonal.Location = New System.Drawing.Point(511, 12)
        Me.text_infoSeasonal.Name = "text_infoSeasonal"
        Me.text_infoSeasonal.ReadOnly = True
        Me.text_infoSeasonal.Size = New System.Drawing.Size(305, 392)
        Me.text_infoSeasonal.TabIndex = 19
        Me.text_infoSeasonal.Text = resources.GetString("text_infoSeasonal.Text")
        '
        'ph_ChartSeasonal
        '
        Me.ph_ChartSeasonal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        ChartArea1.AxisX.Crossing = -1.7976931348623157E+308R
        ChartArea1.AxisX.Interval = 50.0R
        ChartArea1.AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea1.AxisX.IsStartedFromZero = False
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.MajorGrid.Interval = 50.0R
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.Maximum = 500.0R
        ChartArea1.AxisX.Minimum = 50.0R
        ChartArea1.AxisX.Title = "Enthalpy [kJ/kg]"
        ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisY.MajorTickMark.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.Maximum = 150.0R
        ChartArea1.AxisY.Minimum = 0.0R
        ChartArea1.AxisY.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea1.AxisY.Title = "Pressure [bar]"
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 82.0!
        ChartArea1.InnerPlotPosition.Width = 90.0!
        ChartArea1.InnerPlotPosition.X = 10.0!
        ChartArea1.InnerPlotPosition.Y = 3.0!
        ChartArea1.Name = "ChartArea1"
        Me.ph_ChartSeasonal.ChartAreas.Add(ChartArea1)
        Legend1.BackColor = System.Drawing.Color.White
        Legend1.BorderColor = System.Drawing.Color.Gray
        LegendItem1.BorderColor = System.Drawing.Color.OrangeRed
        LegendItem1.BorderWidth = 2
        LegendItem1.Color = System.Drawing.Color.OrangeRed
        LegendItem1.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem1.Name = "Isotherms"
        LegendItem2.BorderWidth = 4
        LegendItem2.Color = System.Drawing.Color.Black
        LegendItem2.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem2.Name = "Saturation curve"
        LegendItem3.BorderColor = System.Drawing.Color.Maroon
        LegendItem3.BorderWidth = 6
        LegendItem3.Color = System.Drawing.Color.Maroon
        LegendItem3.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem3.Name = "High pressure regulation"
        LegendItem4.BorderColor = System.Drawing.Color.Blue
        LegendItem4.BorderWidth = 6
        LegendItem4.Color = System.Drawing.Color.Blue
        LegendItem4.Enabled = False
        LegendItem4.ImageStyle = System.Windows.Forms.DataVisualization.Charting.LegendImageStyle.Line
        LegendItem4.Name = "Low Temperature"
        Legend1.CustomItems.Add(LegendItem1)
        Legend1.CustomItems.Add(LegendItem2)
        Legend1.CustomItems.Add(LegendItem3)
        Legend1.CustomItems.Add(LegendItem4)
        Legend1.DockedToChartArea = "ChartArea1"
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Left
        Legend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend1.IsTextAutoFit = False
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Column
        Legend1.Name = "Legend1"
        Me.ph_ChartSeasonal.Legends.Add(Legend1)
        Me.ph_ChartSeasonal.Location = New System.Drawing.Point(12, 12)
        Me.ph_ChartSeasonal.Name = "ph_ChartSeasonal"
        Me.ph_ChartSeasonal.Size = New System.Drawing.Size(493, 395)
        Me.ph_ChartSeasonal.TabIndex = 17
        Me.ph_ChartSeasonal.Text = "Chart1"
        '
        'frm_infoSeasonal2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(822, 419)
        Me.Controls.Add(Me.text_infoSeasonal)
        Me.Controls.Add(Me.ph_ChartSeasonal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_infoSeasonal2"
        Me.Text = "Info seasonal calculation"
        CType(Me.ph_ChartSeasonal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents text_infoSeasonal As RichTextBox
    Friend WithEvents ph_ChartSeasonal As DataVisualization.Charting.Chart
End Class
