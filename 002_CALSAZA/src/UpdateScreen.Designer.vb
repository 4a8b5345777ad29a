<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateScreen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateScreen))
        Me.pbar_Download = New System.Windows.Forms.ProgressBar()
        Me.cmd_cancel = New System.Windows.Forms.Button()
        Me.lbl_DwnAdmin = New System.Windows.Forms.Label()
        Me.cmd_DwnAdmin = New System.Windows.Forms.Button()
        Me.cmd_DwnNoAdmin = New System.Windows.Forms.Button()
        Me.lbl_DwnNoAdmin = New System.Windows.Forms.Label()
        Me.lbl_progress = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'pbar_Download
        '
        Me.pbar_Download.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbar_Download.Location = New System.Drawing.Point(12, 137)
        Me.pbar_Download.Name = "pbar_Download"
        Me.pbar_Download.Size = New System.Drawing.Size(260, 30)
        Me.pbar_Download.TabIndex = 0
        Me.pbar_Download.Visible = False
        '
        'cmd_cancel
        '
        Me.cmd_cancel.Location = New System.Drawing.Point(290, 137)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(95, 30)
        Me.cmd_cancel.TabIndex = 1
        Me.cmd_cancel.Text = "Button1"
        Me.cmd_cancel.UseVisualStyleBackColor = True
        '
        'lbl_DwnAdmin
        '
        Me.lbl_DwnAdmin.AutoSize = True
        Me.lbl_DwnAdmin.Location = New System.Drawing.Point(127, 33)
        Me.lbl_DwnAdmin.Name = "lbl_DwnAdmin"
        Me.lbl_DwnAdmin.Size = New System.Drawing.Size(39, 13)
        Me.lbl_DwnAdmin.TabIndex = 2
        Me.lbl_DwnAdmin.Text = "Label1"
        Me.lbl_DwnAdmin.Visible = False
        '
        'cmd_DwnAdmin
        '
        Me.cmd_DwnAdmin.Location = New System.Drawing.Point(27, 28)
        Me.cmd_DwnAdmin.Name = "cmd_DwnAdmin"
        Me.cmd_DwnAdmin.Size = New System.Drawing.Size(75, 23)
        Me.cmd_DwnAdmin.TabIndex = 3
        Me.cmd_DwnAdmin.Text = "Button1"
        Me.cmd_DwnAdmin.UseVisualStyleBackColor = True
        Me.cmd_DwnAdmin.Visible = False
        '
        'cmd_DwnNoAdmin
        '
        Me.cmd_DwnNoAdmin.Location = New System.Drawing.Point(27, 73)
        Me.cmd_DwnNoAdmin.Name = "cmd_DwnNoAdmin"
        Me.cmd_DwnNoAdmin.Size = New System.Drawing.Size(75, 23)
        Me.cmd_DwnNoAdmin.TabIndex = 4
        Me.cmd_DwnNoAdmin.Text = "Button2"
        Me.cmd_DwnNoAdmin.UseVisualStyleBackColor = True
        '
        'lbl_DwnNoAdmin
        '
        Me.lbl_DwnNoAdmin.AutoSize = True
        Me.lbl_DwnNoAdmin.Location = New System.Drawing.Point(127, 78)
        Me.lbl_DwnNoAdmin.Name = "lbl_DwnNoAdmin"
        Me.lbl_DwnNoAdmin.Size = New System.Drawing.Size(39, 13)
        Me.lbl_DwnNoAdmin.TabIndex = 5
        Me.lbl_DwnNoAdmin.Text = "Label1"
        '
        'lbl_progress
        '
        Me.lbl_progress.AutoSize = True
        Me.lbl_progress.Location = New System.Drawing.Point(18, 119)
        Me.lbl_progress.Name = "lbl_progress"
        Me.lbl_progress.Size = New System.Drawing.Size(39, 13)
        Me.lbl_progress.TabIndex = 6
        Me.lbl_progress.Text = "Label1"
        '
        'UpdateScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(399, 182)
        Me.Controls.Add(Me.lbl_progress)
        Me.Controls.Add(Me.lbl_DwnNoAdmin)
        Me.Controls.Add(Me.cmd_DwnNoAdmin)
        Me.Controls.Add(Me.cmd_DwnAdmin)
        Me.Controls.Add(Me.lbl_DwnAdmin)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.pbar_Download)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "UpdateScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welrevio Selection Software 3 - Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents pbar_Download As System.Windows.Forms.ProgressBar
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents lbl_DwnAdmin As System.Windows.Forms.Label
    Friend WithEvents cmd_DwnAdmin As System.Windows.Forms.Button
    Friend WithEvents cmd_DwnNoAdmin As System.Windows.Forms.Button
    Friend WithEvents lbl_DwnNoAdmin As System.Windows.Forms.Label
    Friend WithEvents lbl_progress As System.Windows.Forms.Label
End Class
