Imports System.Security.Cryptography

Module LibreriaGrafica

    ''' <summary>
    ''' Label that draws NormalText followed by SubScriptText in a smaller font, lowered by half the
    ''' normal text's height. The base OnPaint is not called, so the inherited Text property is
    ''' never drawn.
    ''' </summary>
    Public Class PowerLabel
        Inherits Label
        Public Formato As New StringFormat
        Public NormalText As String
        Public SubScriptText As String

        Public NormalFont As New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Public SubscriptFont As New Font("Microsoft Sans Serif", 6, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))


        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim Nsize As Size = Size.Round(e.Graphics.MeasureString(NormalText, NormalFont, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
            Dim Ssize As Size = Size.Round(e.Graphics.MeasureString(SubScriptText, SubscriptFont, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
            ' Centered alignment centers the pair as a whole. With Width 100, a normal width of 40
            ' and a subscript width of 10, the normal text centers at 45 (spanning 25 to 65) and
            ' the subscript at 70 (spanning 65 to 75), so together they span 25 to 75. Every other
            ' TextAlign value draws from the top-left corner.
            If TextAlign = ContentAlignment.MiddleCenter Then

                Formato.LineAlignment = StringAlignment.Center
                Formato.Alignment = StringAlignment.Center

                e.Graphics.DrawString(NormalText, NormalFont, Brushes.Black, CSng(Width / 2 - Ssize.Width / 2), CSng(Height / 2), Formato)
                e.Graphics.DrawString(SubScriptText, SubscriptFont, Brushes.Black, CSng(Width / 2 + Nsize.Width / 2), CSng(Height / 2 + Nsize.Height \ 2), Formato)
            Else
                e.Graphics.DrawString(NormalText, NormalFont, Brushes.Black, 0.0F, 0.0F, StringFormat.GenericTypographic)
                e.Graphics.DrawString(SubScriptText, SubscriptFont, Brushes.Black, Nsize.Width, Nsize.Height \ 2, StringFormat.GenericTypographic)
            End If
        End Sub
    End Class


    ''' <summary>
    ''' Returns the rectangle covering columns c_start to c_end of row r, in the coordinates of the
    ''' grid's parent. X sums the widths of the columns before c_start, and Y is r times the start
    ''' cell's height, so the result matches only when rows share one height.
    ''' </summary>
    Function HorizontalMerge_rectangle(ByRef table As Windows.Forms.DataGridView, c_start As Integer, c_end As Integer, r As Integer)
        'crea un rettangolo della zona selezionata tra c_start c_end e r
        Dim cstart_rectangle As Rectangle
        Dim cstart_i_rectangle As Rectangle
        Dim cselected_rectangle As Rectangle


        cstart_rectangle = table.GetCellDisplayRectangle(c_start, r, False)
        cstart_rectangle.Location = table.Location
        cstart_rectangle.Y = cstart_rectangle.Y + (1 + (cstart_rectangle.Height) * (r))
        cstart_rectangle.X = cstart_rectangle.X + 1

        For i = 0 To c_start

            If i <> c_start Then
                cstart_i_rectangle = table.GetCellDisplayRectangle(i, r, True)
                cstart_rectangle.X = cstart_rectangle.X + cstart_i_rectangle.Width
            End If

        Next

        cstart_rectangle.Width = cstart_rectangle.Width
        cstart_rectangle.Height = cstart_rectangle.Height


        For i = c_start + 1 To c_end
            cselected_rectangle = table.GetCellDisplayRectangle(i, r, True)
            cstart_rectangle.Width = cstart_rectangle.Width + cselected_rectangle.Width
        Next

        ' Example: a grid at (10,20) with 50x22 cells, c_start 1, c_end 2 and r 3 gives X 61, Y
        ' 87, width 99 and height 21. A rectangle reaching past the grid's right edge is cut back
        ' to that edge.
        If cstart_rectangle.Right > table.Right Then
            cstart_rectangle.Width = table.Right - cstart_rectangle.X - 1
            cstart_rectangle.Height = cstart_rectangle.Height - 1
        Else
            cstart_rectangle.Width = (cstart_rectangle.Width) - 1
            cstart_rectangle.Height = (cstart_rectangle.Height) - 1
        End If

        Return cstart_rectangle

    End Function

End Module
