' The form fits a blank preview bitmap inside its drawing panel whenever the panel is resized, and
' clears the main screen's isTecData flag when it closes. TestMultiThread fills one grid column
' from a list of strings, rounding the numeric entries.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString())
    End Sub

    Private Sub panel_Drawing_SizeChanged(sender As Object, e As EventArgs) Handles panel_Drawing.SizeChanged
        If Not IsNothing(ImgHigh) Then
            ' The fit is recomputed only once the panel is at least as wide or as tall as the
            ' image at the current zoom.
            If panel_Drawing.Width >= ImgHigh.Width * gbZoom Or panel_Drawing.Height >= ImgHigh.Height * gbZoom Then
                Dim Zoom1 As Double = (panel_Drawing.Width - 10) / ImgHigh.Width
                Dim Zoom2 As Double = (panel_Drawing.Height - 10) / ImgHigh.Height
                ' The smaller ratio is used, so both sides fit inside a 10-pixel margin. For
                ' example, a 510x310 panel and a 1000x1000 image give ratios of 0.5 and 0.3, so
                ' the bitmap is 300x300.
                If Zoom1 > Zoom2 Then
                    gbZoom = Zoom2
                Else
                    gbZoom = Zoom1
                End If
                Dim W1 As Integer = CInt(ImgHigh.Width * gbZoom)
                Dim H1 As Integer = CInt(ImgHigh.Height * gbZoom)
                If W1 > 0 AndAlso H1 > 0 Then
                    Dim OldImage As Image = pbox_Drawing.Image
                    pbox_Drawing.Image = New Bitmap(W1, H1)
                    ' ImgHigh is never disposed, because it stays in use after it has been
                    ' replaced.
                    If OldImage IsNot Nothing AndAlso OldImage IsNot ImgHigh Then OldImage.Dispose()
                End If
                pbox_Drawing.Refresh()
            End If
        End If
    End Sub


    Private Sub TecData_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        frmMainScreen.isTecData = False
    End Sub


End Class

Public Class TestMultiThread
    Public table As DataGridView
    Public dati As List(Of String)
    Public Col As Integer
    Public Intestazione As String
    Public precisione As Integer
    Public Sub AddColumn()
        Dim t As DataGridView = table
        Dim val As Double
        ' A failing cell, such as row i lying beyond the grid's rows, is skipped and the loop goes
        ' on.
        On Error Resume Next
        t.Columns(Col).HeaderText = Intestazione
        For i = 0 To dati.Count - 1
            If IsNumeric(dati(i)) Then
                val = CDbl(dati(i))
                ' With precisione 2, "3.14159" is stored as 3.14.
                t.Item(Col, i).Value = Math.Round(val, precisione)
            Else
                t.Item(Col, i).Value = dati(i)
            End If
        Next
        t = Nothing
    End Sub

End Class
