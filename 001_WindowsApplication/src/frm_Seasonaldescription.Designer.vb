<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Seasonaldescription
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Seasonaldescription))
        Me.lbl_Seasonaldescription = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_Seasonaldescription
        '
        Me.lbl_Seasonaldescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Seasonaldescription.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Seasonaldescription.Name = "lbl_Seasonaldescription"
        Me.lbl_Seasonaldescription.Size = New System.Drawing.Size(469, 265)
        Me.lbl_Seasonaldescription.TabIndex = 0
        Me.lbl_Seasonaldescription.Text = resources.GetString("lbl_Seasonaldescription.Text")
        '
        'frm_Seasonaldescription
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(493, 283)
        Me.Controls.Add(Me.lbl_Seasonaldescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Seasonaldescription"
        Me.Text = "Seasonal Calculation"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Seasonaldescription As System.Windows.Forms.Label
End Class
