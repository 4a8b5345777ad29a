<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_infoLoad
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_infoLoad))
        Me.load_chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.text_infoLoad = New System.Windows.Forms.RichTextBox()
        CType(Me.load_chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'load_chart
        '
        Me.load_chart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.AxisX.Interval = 5.0R
        ChartArea1.AxisX.IsStartedFromZero = False
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.Title = "Ambient temperature [°C]"
        ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        ChartArea1.AxisY.MajorGrid.Enabled = False
        ChartArea1.AxisY.Title = "Load Fraction [%]"
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        ChartArea1.Name = "ChartArea1"
        Me.load_chart.ChartAreas.Add(ChartArea1)
        Me.load_chart.Location = New System.Drawing.Point(12, 12)
        Me.load_chart.Name = "load_chart"
        Me.load_chart.Size = New System.Drawing.Size(542, 426)
        Me.load_chart.TabIndex = 0
        Me.load_chart.Text = "Chart1"
        '
        'text_infoLoad
        '
        Me.text_infoLoad.BackColor = System.Drawing.Color.White
        Me.text_infoLoad.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.text_infoLoad.Location = New System.Drawing.Point(12, 12)
        Me.text_infoLoad.Name = "text_infoLoad"
        Me.text_infoLoad.ReadOnly = True
        Me.text_infoLoad.Size = New System.Drawing.Size(542, 426)
        Me.text_infoLoad.TabIndex = 1
        Me.text_infoLoad.Text = ""
        '
        'frm_infoLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(566, 450)
        Me.Controls.Add(Me.load_chart)
        Me.Controls.Add(Me.text_infoLoad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_infoLoad"
        Me.Text = "Control Strategy"
        CType(Me.load_chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents load_chart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents text_infoLoad As System.Windows.Forms.RichTextBox
End Class
