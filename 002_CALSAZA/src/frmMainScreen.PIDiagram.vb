' Draws the steady-state cycle diagram and handles several small form actions. The paint handler
' scales the system image to the picture box width and overlays values from Ciclo.PTotalComp,
' converted with gbUM. Each label sits at fractions of the box size, so the labels follow
' resizing. The tab handler repaints either the diagram or the envelope box. Other handlers enable
' or disable the connection combo boxes and repopulate connections, open an update PDF named from
' the clicked menu text and the saved language, and show the cold-room dialog modally.
Imports System.Threading.Thread
Imports System.Media
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Imports MathNet
Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Double
Imports MathNet.Numerics.RootFinding

Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

    'Phase Steady state
    Private Sub pBox_PI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pBox_PI.Paint
        '' Access the Graphics object through the e.Graphics property.
        Dim newLeft As Integer
        Dim newRight As Integer
        Dim newTop As Integer
        Dim newBottom As Integer
        Dim newWidth As Integer
        Dim newHeight As Integer

        Dim myTemp As Integer
        Dim myString As String

        Dim myFont As Font = New Font("Arial", 10, FontStyle.Bold)

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        newWidth = pBox_PI.Width
        ' Height keeps the image's aspect ratio at full box width but is capped at the box height:
        ' a 460x330 image in a 414x220 box gives 414*330/460 = 297, so 220 is used and the image
        ' is squeezed vertically.
        newHeight = Math.Min(ImgSystem.Height * pBox_PI.Width / ImgSystem.Width, pBox_PI.Height)

        e.Graphics.DrawImage(ImgSystem, 0, 0, newWidth, newHeight)  'questo è top plottto

        myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tasp), 1) & " " & gbUM(5).Unità
        ' Positions are ratios of a reference layout times the current size, e.g. 400/460 of a
        ' 414-wide box is 360; the Double results are implicitly converted to Integer for Point.
        e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(400 / 460 * pBox_PI.Width, 208 / 330 * pBox_PI.Height))

        ' TransMode 0 shows only Tc; any other mode shows Pgc in gbUM(7) units plus TgcOut.
        If Ciclo.PTotalComp.TransMode = 0 Then
            myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tc), 1) & " " & gbUM(5).Unità
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(185 / 414 * pBox_PI.Width, 4 / 220 * pBox_PI.Height))
        Else
            myString = Math.Round(gbUM(7).CustomUM(Ciclo.PTotalComp.Pgc), 1) & " " & gbUM(7).Unità
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(180 / 414 * pBox_PI.Width, 4 / 220 * pBox_PI.Height))

            myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.TgcOut), 1) & " " & gbUM(5).Unità
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(95 / 414 * pBox_PI.Width, 28 / 220 * pBox_PI.Height))
        End If

        myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Te), 1) & " " & gbUM(5).Unità
        e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(189 / 414 * pBox_PI.Width, 202 / 220 * pBox_PI.Height))

        ' pEvap is scaled by 100000 before the refrigerant lookup, 273.15 is subtracted from the
        ' result and EvOH is added before unit conversion.
        myString = Math.Round(gbUM(5).CustomUM(LibreriaRefrigerante.T_D(Ciclo.PTotalComp.Refrigerant, Ciclo.PTotalComp.pEvap * 100000) - 273.15 + Ciclo.PTotalComp.EvOH), 1) & " " & gbUM(5).Unità
        e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(279 / 414 * pBox_PI.Width, 200 / 220 * pBox_PI.Height))

        ' A non-empty ErrorCode replaces the discharge-side value with "n/a", drawn further left
        ' than the normal label.
        If Ciclo.PTotalComp.ErrorCode = "" Then
            ' With positive oil cooling capacity, the discharge position shows OilMaxTemp, and the
            ' oil cooler outlet is shown only when the performance details table has exactly one
            ' column.
            If Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.OilMaxTemp), 1) & " " & gbUM(5).Unità
                e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(400 / 460 * pBox_PI.Width, 107 / 330 * pBox_PI.Height))

                If frm_info.tblPerformanceDetails.ColumnCount = 1 Then
                    myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.OilCoolerOutletTemp_FS), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(100 / 180 * pBox_PI.Width, 10 / 22 * pBox_PI.Height))
                Else
                    myString = "n/a"
                    e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(125 / 207 * pBox_PI.Width, 10 / 22 * pBox_PI.Height))
                End If
                'Differentemente con glicolata
            Else

                ' Discharge temperature is hidden when it is NaN, or when it exceeds Tmax_lim and
                ' Show_dischTemp is off.
                If Double.IsNaN(Ciclo.PTotalComp.Tdis_FS) OrElse (Ciclo.PTotalComp.Tdis_FS > Tmax_lim AndAlso Not Show_dischTemp) Then
                    myString = "n/a"
                Else
                    myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tdis_FS), 1) & " " & gbUM(5).Unità
                End If

                e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(400 / 460 * pBox_PI.Width, 107 / 330 * pBox_PI.Height))
            End If
        Else
            myString = "n/a"
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(362 / 414 * pBox_PI.Width, 107 / 330 * pBox_PI.Height))
        End If

        ' With the economiser control visible, three labels are drawn: the value from T_B at pCond
        ' minus SC, the economiser saturation temperature and Tliq. Without it, Tliq is drawn in
        ' the first of those positions only in TransMode 0.
        If ud_SC_Eco.Visible Then
            myString = Math.Round(gbUM(5).CustomUM(LibreriaRefrigerante.T_B(Ciclo.PTotalComp.Refrigerant, Ciclo.PTotalComp.pCond * 100000) - 273.15 - Ciclo.PTotalComp.SC), 1) & " " & gbUM(5).Unità
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(5 / 414 * pBox_PI.Width, 146 / 220 * pBox_PI.Height))

            myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.TEco_Sat), 1) & " " & gbUM(5).Unità
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(130 / 414 * pBox_PI.Width, 130 / 220 * pBox_PI.Height))

            myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tliq), 1) & " " & gbUM(5).Unità
            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(83 / 414 * pBox_PI.Width, 198 / 220 * pBox_PI.Height))
        Else
            If Ciclo.PTotalComp.TransMode = 0 Then
                myString = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tliq), 1) & " " & gbUM(5).Unità
                e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(5 / 414 * pBox_PI.Width, 146 / 220 * pBox_PI.Height))
            End If
        End If

        If gbIsAirCondUnit Then
            ' The StringFormat centres both lines on the box midpoint instead of using the point
            ' as the top-left corner.
            myString = gbDizionario.Desc2(199) & vbNewLine & Math.Round(ud_Ta.Value, 1) & " " & gbUM(5).Unità

            Dim sf As New StringFormat()
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center

            e.Graphics.DrawString(myString, myFont, Brushes.Black, New Point(pBox_PI.Width / 2, pBox_PI.Height / 2), sf)
            sf.Dispose()
        End If

        With pBox_PI
            newLeft = .ClientRectangle.Left
            newRight = newLeft + .ClientRectangle.Width
            newTop = .ClientRectangle.Top
            newBottom = newTop
            ' Width-1 and Height-1 keep the border inside the box, because DrawRectangle covers
            ' one pixel beyond the given size.
            e.Graphics.DrawRectangle(Pens.SteelBlue, .ClientRectangle.X, .ClientRectangle.Y, .Width - 1, .Height - 1)
        End With

        ' The font is created on every paint, so it is released here to avoid leaking a GDI handle
        ' per repaint.
        myFont.Dispose()
    End Sub

    Private Sub tabPI_Env_Selected(sender As Object, e As TabControlEventArgs) Handles tabPI_Env.Selected
        Dim myTabControl As TabControl
        myTabControl = sender

        If myTabControl.SelectedTab.Name = "tabPI" Then
            pBox_PI.Refresh()
        Else
            ' The envelope box takes the tab page height before repainting, so its drawing matches
            ' the current tab size.
            pBox_AppEnvelope.Height = tabPI_Env.SelectedTab.Height
            pBox_AppEnvelope.Refresh()
        End If
    End Sub

    '***************************************
    'Handles connection automation
    '***************************************
    Private Sub ck_automaticConn_CheckedChanged(sender As Object, e As EventArgs) Handles ck_automaticConn.CheckedChanged
        Dim myCheck As CheckBox
        myCheck = sender

        ' automaticConn is kept at form level so that popolaConnessioni and other code can read
        ' the choice.
        automaticConn = myCheck.Checked

        If opt_Calc_1.Checked Then
            ' The combo boxes box_conn_1 to box_conn_6 are looked up by name in Panel2, and any
            ' that are missing are skipped; they are toggled only in the opt_Calc_1 mode.
            For i = 1 To 6 Step 1
                Dim myControl As ComboBox
                myControl = Panel2.Controls("box_conn_" & i)
                If Not IsNothing(myControl) Then myControl.Enabled = Not (automaticConn)
            Next
        End If

        ' Connections are rebuilt only when population is allowed and at least one compressor
        ' exists.
        If gbConsensoPopola AndAlso Compressori.Count > 0 Then popolaConnessioni()

    End Sub

    Private Sub mUpdate_version_Click(sender As Object, e As EventArgs) Handles mUpdate_v1_13.Click, mUpdate_v1_14.Click, mUpdate_v1_15.Click
        Dim j = New Process()
        Dim myDir As String
        myDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\"

        ' The menu item's text is split on dots, e.g. "v1.14" gives "v1" and "14" and a file name
        ' ending "v1_14 - 2.pdf"; text without a dot makes x(1) throw inside the Try, which shows
        ' the error message.
        Dim x() As String = Split(sender.ToString, ".")
        Dim myLan As Integer
        myLan = RecuperaLinguaSalvata(myDir)

        ' Any saved language index above 2 falls back to 2.
        If myLan > 2 Then myLan = "2"

        Try
            ' If the file cannot be opened, the catch shows a critical message built from
            ' dictionary entry 281.
            System.Diagnostics.Process.Start(New ProcessStartInfo(myDir & "Updates\Aggiornamenti CALSAZA - " & x(0) & "_" & x(1) & " - " & myLan & ".pdf") With {.WindowStyle = ProcessWindowStyle.Maximized})     'Opens pdf or doc
        Catch
            MsgBox("PDF " & gbDizionario.Desc2(281), vbCritical)
        End Try
    End Sub

    Private Sub cmd_ColdRoom_Click(sender As Object, e As EventArgs) Handles cmd_ColdRoom.Click
        ' The dialog is modal, and it is disposed as soon as it closes.
        frm_ColdRoomScreen.ShowDialog()
        frm_ColdRoomScreen.Dispose()
    End Sub

    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load

    End Sub
End Class
