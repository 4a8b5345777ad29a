' Button handlers on the form create a Performance object and pass it, with the main screen's
' compressor number, to CalcTab or CalcPoly. The polynomial handlers then show the polynomial
' panel and labels. AddRow appends label/value rows to a two-column grid. One shared paint handler
' draws a border on several panels.
Imports System.Windows.Forms

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Format of "0_Bold" bolds the label cell and "1_Bold" bolds the value cell. Any other value
    ''' leaves both cells in the grid's default font.
    ''' </summary>
    Private Sub AddRow(ByRef tbl As DataGridView, Campo1 As String, Campo2 As String, Optional ByVal Format As String = "")
        With tbl
            .Rows.Add()
            Dim r As Integer = .Rows.Count - 1

            .Item(0, r).Value = Campo1
            .Item(0, r).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Item(1, r).Value = Campo2

            ' The bold font keeps the grid's default family but uses a fixed 8.25-point size.
            Dim FontFamily As String = .DefaultCellStyle.Font.FontFamily.Name
            Select Case Format
                Case "0_Bold"
                    .Item(0, r).Style.Font = New Drawing.Font(FontFamily, 8.25F, FontStyle.Bold)
                Case "1_Bold"
                    .Item(1, r).Style.Font = New Drawing.Font(FontFamily, 8.25F, FontStyle.Bold)
            End Select
        End With
    End Sub

    Private Sub cmd_Calc_Click(sender As Object, e As EventArgs) Handles cmd_Calc.Click
        Dim f As New Performance
        With frmMainScreen
            CalcTab(.gNumeroCompressore, f)
        End With
    End Sub

    Private Sub cmd_calc_poly_Click(sender As Object, e As EventArgs) Handles cmd_calc_poly.Click
        Dim f As New Performance
        With frmMainScreen
            CalcPoly(.gNumeroCompressore, f)
        End With

        'V1.25.1.0
        lbl_title1.Visible = True
        panelPoly1.Visible = True
        tabInfo.SelectTab("tabPoly")

    End Sub

    ''' <summary>
    ''' Unlike the handler above, this one also shows the formula label and leaves the selected tab
    ''' unchanged.
    ''' </summary>
    Public Sub cmd_calc_poly_poly_Click(sender As Object, e As EventArgs) Handles cmd_calc_poly_poly.Click
        Dim f As New Performance
        With frmMainScreen
            CalcPoly(.gNumeroCompressore, f)
        End With

        'V1.25.1.0
        lbl_formula_poly.Visible = True
        lbl_title1.Visible = True
        panelPoly1.Visible = True
    End Sub

    Private Sub Panel_Paint(sender As Object, e As PaintEventArgs) Handles panelOutput.Paint, Panel2.Paint, panel_ricalcolo.Paint,
        panel_modifica_poly.Paint, panelPoly.Paint,
        panelPoly1.Paint

        Dim P As Panel = CType(sender, Panel)

        Dim x1 As Integer = P.ClientRectangle.Left
        Dim x2 As Integer = x1 + P.ClientRectangle.Width
        Dim y1 As Integer = P.ClientRectangle.Top
        Dim y2 As Integer = y1
        ' Width and height are reduced by one so the right and bottom edges fall inside the panel.
        e.Graphics.DrawRectangle(Pens.SteelBlue, P.ClientRectangle.X, P.ClientRectangle.Y, P.Width - 1, P.Height - 1)

    End Sub
End Class
