<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen1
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
        Me.pBox_Logo_Prev = New System.Windows.Forms.PictureBox()
        Me.lbl_logo = New System.Windows.Forms.Label()
        Me.pBox_Logo_CO2 = New System.Windows.Forms.PictureBox()
        CType(Me.pBox_Logo_Prev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_Logo_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pBox_Logo_Prev
        '
        Me.pBox_Logo_Prev.Location = New System.Drawing.Point(204, 12)
        Me.pBox_Logo_Prev.Name = "pBox_Logo_Prev"
        Me.pBox_Logo_Prev.Size = New System.Drawing.Size(280, 127)
        Me.pBox_Logo_Prev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pBox_Logo_Prev.TabIndex = 1
        Me.pBox_Logo_Prev.TabStop = False
        '
        'lbl_logo
        '
        Me.lbl_logo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_logo.BackColor = System.Drawing.Color.SteelBlue
        Me.lbl_logo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_logo.ForeColor = System.Drawing.Color.White
        Me.lbl_logo.Location = New System.Drawing.Point(12, 142)
        Me.lbl_logo.Name = "lbl_logo"
        Me.lbl_logo.Size = New System.Drawing.Size(472, 27)
        Me.lbl_logo.TabIndex = 15
        Me.lbl_logo.Text = "Welrevio Selection Software - Carbon Dioxide"
        Me.lbl_logo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pBox_Logo_CO2
        '
        Me.pBox_Logo_CO2.Location = New System.Drawing.Point(12, 12)
        Me.pBox_Logo_CO2.Name = "pBox_Logo_CO2"
        Me.pBox_Logo_CO2.Size = New System.Drawing.Size(127, 127)
        Me.pBox_Logo_CO2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pBox_Logo_CO2.TabIndex = 16
        Me.pBox_Logo_CO2.TabStop = False
        '
        'SplashScreen1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(496, 303)
        Me.ControlBox = False
        Me.Controls.Add(Me.pBox_Logo_CO2)
        Me.Controls.Add(Me.lbl_logo)
        Me.Controls.Add(Me.pBox_Logo_Prev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.pBox_Logo_Prev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_Logo_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pBox_Logo_Prev As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_logo As System.Windows.Forms.Label
    Friend WithEvents pBox_Logo_CO2 As System.Windows.Forms.PictureBox
End Class
