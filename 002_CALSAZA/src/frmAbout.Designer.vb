<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.lbl_Info = New System.Windows.Forms.Label()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.pBox_Logo = New System.Windows.Forms.PictureBox()
        CType(Me.pBox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Info
        '
        Me.lbl_Info.AutoSize = True
        Me.lbl_Info.Location = New System.Drawing.Point(180, 139)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(149, 13)
        Me.lbl_Info.TabIndex = 5
        Me.lbl_Info.Text = "Copyright: Welrevio, Italy 2014"
        Me.lbl_Info.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Version
        '
        Me.lbl_Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Version.Location = New System.Drawing.Point(3, 118)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Version.Size = New System.Drawing.Size(326, 23)
        Me.lbl_Version.TabIndex = 4
        Me.lbl_Version.Text = "Welrevio Selection Software - Carbon Dioxide"
        Me.lbl_Version.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pBox_Logo
        '
        Me.pBox_Logo.Location = New System.Drawing.Point(6, 7)
        Me.pBox_Logo.Name = "pBox_Logo"
        Me.pBox_Logo.Size = New System.Drawing.Size(323, 100)
        Me.pBox_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pBox_Logo.TabIndex = 3
        Me.pBox_Logo.TabStop = False
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(333, 158)
        Me.Controls.Add(Me.lbl_Info)
        Me.Controls.Add(Me.lbl_Version)
        Me.Controls.Add(Me.pBox_Logo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Info"
        CType(Me.pBox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Info As System.Windows.Forms.Label
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents pBox_Logo As System.Windows.Forms.PictureBox
End Class
