<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_activation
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Name = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Company = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Email = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_MachineCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Key = New System.Windows.Forms.TextBox()
        Me.lbl_info = New System.Windows.Forms.Label()
        Me.cmd_Activate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'txt_Name
        '
        Me.txt_Name.Location = New System.Drawing.Point(110, 12)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(250, 20)
        Me.txt_Name.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company:"
        '
        'txt_Company
        '
        Me.txt_Company.Location = New System.Drawing.Point(110, 38)
        Me.txt_Company.Name = "txt_Company"
        Me.txt_Company.Size = New System.Drawing.Size(250, 20)
        Me.txt_Company.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "E-mail:"
        '
        'txt_Email
        '
        Me.txt_Email.Location = New System.Drawing.Point(110, 64)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(250, 20)
        Me.txt_Email.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Machine code:"
        '
        'txt_MachineCode
        '
        Me.txt_MachineCode.Location = New System.Drawing.Point(110, 90)
        Me.txt_MachineCode.Name = "txt_MachineCode"
        Me.txt_MachineCode.ReadOnly = True
        Me.txt_MachineCode.Size = New System.Drawing.Size(250, 20)
        Me.txt_MachineCode.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Licence key:"
        '
        'txt_Key
        '
        Me.txt_Key.Location = New System.Drawing.Point(110, 116)
        Me.txt_Key.Name = "txt_Key"
        Me.txt_Key.Size = New System.Drawing.Size(250, 20)
        Me.txt_Key.TabIndex = 9
        '
        'lbl_info
        '
        Me.lbl_info.Location = New System.Drawing.Point(12, 142)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(348, 30)
        Me.lbl_info.TabIndex = 10
        Me.lbl_info.Text = "Send name, company, e-mail and machine code to obtain the licence key."
        '
        'cmd_Activate
        '
        Me.cmd_Activate.Location = New System.Drawing.Point(285, 178)
        Me.cmd_Activate.Name = "cmd_Activate"
        Me.cmd_Activate.Size = New System.Drawing.Size(75, 25)
        Me.cmd_Activate.TabIndex = 11
        Me.cmd_Activate.Text = "Activate"
        Me.cmd_Activate.UseVisualStyleBackColor = True
        '
        'frm_activation
        '
        Me.AcceptButton = Me.cmd_Activate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 215)
        Me.Controls.Add(Me.cmd_Activate)
        Me.Controls.Add(Me.lbl_info)
        Me.Controls.Add(Me.txt_Key)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_MachineCode)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_Email)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_Company)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_activation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Activation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_Company As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_MachineCode As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_Key As System.Windows.Forms.TextBox
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents cmd_Activate As System.Windows.Forms.Button
End Class
