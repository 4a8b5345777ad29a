<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCRinfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCRinfo))
        Me.lbl_CRdescription = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_CRdescription
        '
        Me.lbl_CRdescription.BackColor = System.Drawing.Color.White
        Me.lbl_CRdescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRdescription.Location = New System.Drawing.Point(12, 9)
        Me.lbl_CRdescription.Name = "lbl_CRdescription"
        Me.lbl_CRdescription.Size = New System.Drawing.Size(416, 219)
        Me.lbl_CRdescription.TabIndex = 1
        Me.lbl_CRdescription.Text = "Form utilizzato per mostrare info." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'frmCRinfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(440, 237)
        Me.Controls.Add(Me.lbl_CRdescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCRinfo"
        Me.Text = "Info - CALSAZA"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_CRdescription As Label
End Class
