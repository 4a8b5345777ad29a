<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartScreen
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_title = New System.Windows.Forms.Label()
        Me.lbl_Family = New System.Windows.Forms.Label()
        Me.box_Family = New System.Windows.Forms.ListBox()
        Me.cmd_Start = New System.Windows.Forms.Button()
        Me.cmd_Exit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_title
        '
        Me.lbl_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbl_title.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_title.Location = New System.Drawing.Point(15, 15)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Size = New System.Drawing.Size(370, 20)
        Me.lbl_title.Text = "Welrevio Selection Software 3"
        '
        'lbl_Family
        '
        Me.lbl_Family.AutoSize = True
        Me.lbl_Family.Location = New System.Drawing.Point(15, 45)
        Me.lbl_Family.Name = "lbl_Family"
        Me.lbl_Family.Text = "Compressor family:"
        '
        'box_Family
        '
        Me.box_Family.Location = New System.Drawing.Point(15, 65)
        Me.box_Family.Name = "box_Family"
        Me.box_Family.Size = New System.Drawing.Size(370, 160)
        Me.box_Family.TabIndex = 0
        '
        'cmd_Start
        '
        Me.cmd_Start.Location = New System.Drawing.Point(200, 235)
        Me.cmd_Start.Name = "cmd_Start"
        Me.cmd_Start.Size = New System.Drawing.Size(90, 25)
        Me.cmd_Start.TabIndex = 1
        Me.cmd_Start.Text = "Start"
        '
        'cmd_Exit
        '
        Me.cmd_Exit.Location = New System.Drawing.Point(295, 235)
        Me.cmd_Exit.Name = "cmd_Exit"
        Me.cmd_Exit.Size = New System.Drawing.Size(90, 25)
        Me.cmd_Exit.TabIndex = 2
        Me.cmd_Exit.Text = "Exit"
        '
        'frmStartScreen
        '
        Me.AcceptButton = Me.cmd_Start
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 275)
        Me.Controls.Add(Me.lbl_title)
        Me.Controls.Add(Me.lbl_Family)
        Me.Controls.Add(Me.box_Family)
        Me.Controls.Add(Me.cmd_Start)
        Me.Controls.Add(Me.cmd_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmStartScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welrevio Selection Software 3"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lbl_title As System.Windows.Forms.Label
    Friend WithEvents lbl_Family As System.Windows.Forms.Label
    Friend WithEvents box_Family As System.Windows.Forms.ListBox
    Friend WithEvents cmd_Start As System.Windows.Forms.Button
    Friend WithEvents cmd_Exit As System.Windows.Forms.Button
End Class
