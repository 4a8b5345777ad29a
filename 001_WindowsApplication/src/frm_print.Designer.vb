<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_print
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
    'Non modificare nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmd_Print = New System.Windows.Forms.Button()
        Me.txt_line3 = New System.Windows.Forms.TextBox()
        Me.txt_line2 = New System.Windows.Forms.TextBox()
        Me.txt_line1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_coupling = New System.Windows.Forms.Label()
        Me.ck_IO = New System.Windows.Forms.CheckBox()
        Me.ck_Diagrams = New System.Windows.Forms.CheckBox()
        Me.ck_tdnTable = New System.Windows.Forms.CheckBox()
        Me.ck_printSeas = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmd_Print
        '
        Me.cmd_Print.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Print.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmd_Print.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Print.Location = New System.Drawing.Point(264, 6)
        Me.cmd_Print.Name = "cmd_Print"
        Me.cmd_Print.Size = New System.Drawing.Size(79, 72)
        Me.cmd_Print.TabIndex = 13
        Me.cmd_Print.Text = "Print"
        Me.cmd_Print.UseVisualStyleBackColor = False
        '
        'txt_line3
        '
        Me.txt_line3.Location = New System.Drawing.Point(72, 58)
        Me.txt_line3.MaxLength = 25
        Me.txt_line3.Name = "txt_line3"
        Me.txt_line3.Size = New System.Drawing.Size(186, 20)
        Me.txt_line3.TabIndex = 12
        Me.txt_line3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_line2
        '
        Me.txt_line2.Location = New System.Drawing.Point(72, 32)
        Me.txt_line2.MaxLength = 25
        Me.txt_line2.Name = "txt_line2"
        Me.txt_line2.Size = New System.Drawing.Size(186, 20)
        Me.txt_line2.TabIndex = 11
        Me.txt_line2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_line1
        '
        Me.txt_line1.Location = New System.Drawing.Point(72, 6)
        Me.txt_line1.MaxLength = 25
        Me.txt_line1.Name = "txt_line1"
        Me.txt_line1.Size = New System.Drawing.Size(186, 20)
        Me.txt_line1.TabIndex = 10
        Me.txt_line1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Note:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Project:"
        '
        'lbl_coupling
        '
        Me.lbl_coupling.AutoSize = True
        Me.lbl_coupling.Location = New System.Drawing.Point(12, 9)
        Me.lbl_coupling.Name = "lbl_coupling"
        Me.lbl_coupling.Size = New System.Drawing.Size(54, 13)
        Me.lbl_coupling.TabIndex = 7
        Me.lbl_coupling.Text = "Customer:"
        '
        'ck_IO
        '
        Me.ck_IO.AutoSize = True
        Me.ck_IO.Checked = True
        Me.ck_IO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_IO.Location = New System.Drawing.Point(15, 90)
        Me.ck_IO.Name = "ck_IO"
        Me.ck_IO.Size = New System.Drawing.Size(104, 17)
        Me.ck_IO.TabIndex = 14
        Me.ck_IO.Text = "Inputs / Outputs"
        Me.ck_IO.UseVisualStyleBackColor = True
        '
        'ck_Diagrams
        '
        Me.ck_Diagrams.AutoSize = True
        Me.ck_Diagrams.Checked = True
        Me.ck_Diagrams.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_Diagrams.Location = New System.Drawing.Point(185, 90)
        Me.ck_Diagrams.Name = "ck_Diagrams"
        Me.ck_Diagrams.Size = New System.Drawing.Size(70, 17)
        Me.ck_Diagrams.TabIndex = 15
        Me.ck_Diagrams.Text = "Diagrams"
        Me.ck_Diagrams.UseVisualStyleBackColor = True
        '
        'ck_tdnTable
        '
        Me.ck_tdnTable.AutoSize = True
        Me.ck_tdnTable.Checked = True
        Me.ck_tdnTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_tdnTable.Location = New System.Drawing.Point(15, 114)
        Me.ck_tdnTable.Name = "ck_tdnTable"
        Me.ck_tdnTable.Size = New System.Drawing.Size(129, 17)
        Me.ck_tdnTable.TabIndex = 16
        Me.ck_tdnTable.Text = "Thermodynamic table"
        Me.ck_tdnTable.UseVisualStyleBackColor = True
        '
        'ck_printSeas
        '
        Me.ck_printSeas.AutoSize = True
        Me.ck_printSeas.Location = New System.Drawing.Point(185, 114)
        Me.ck_printSeas.Name = "ck_printSeas"
        Me.ck_printSeas.Size = New System.Drawing.Size(106, 17)
        Me.ck_printSeas.TabIndex = 17
        Me.ck_printSeas.Text = "Seasonal results"
        Me.ck_printSeas.UseVisualStyleBackColor = True
        '
        'frm_print
        '
        Me.AcceptButton = Me.cmd_Print
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 141)
        Me.Controls.Add(Me.ck_printSeas)
        Me.Controls.Add(Me.ck_tdnTable)
        Me.Controls.Add(Me.ck_Diagrams)
        Me.Controls.Add(Me.ck_IO)
        Me.Controls.Add(Me.cmd_Print)
        Me.Controls.Add(Me.txt_line3)
        Me.Controls.Add(Me.txt_line2)
        Me.Controls.Add(Me.txt_line1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_coupling)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_print"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Print Option"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_Print As System.Windows.Forms.Button
    Friend WithEvents txt_line3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_line2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_line1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_coupling As System.Windows.Forms.Label
    Friend WithEvents ck_IO As System.Windows.Forms.CheckBox
    Friend WithEvents ck_Diagrams As System.Windows.Forms.CheckBox
    Friend WithEvents ck_tdnTable As System.Windows.Forms.CheckBox
    Friend WithEvents ck_printSeas As System.Windows.Forms.CheckBox
End Class
