' Shows the start-up window of the carbon dioxide selection program. Hovering over or focusing a
' configuration button swaps the preview picture, and clicking one fills the shared
' System_Configuration array and shows frm_Main. System_Logo is the state shared by the enter and
' leave handlers and the picture box's Paint handler. Each swap loads the new image, disposes the
' old one, then forces a repaint. Dragging the title label moves the window, and showing this form
' again closes and disposes frm_Main.
Imports System.Math


Public Class frm_Main_Prev

    ''' <summary>
    ''' Six entries, indexes 0 to 5, reachable through the class name; each click replaces the whole
    ''' array rather than editing it, so a reference taken before a click keeps the old values.
    ''' </summary>
    Public Shared System_Configuration(5) As Integer
    ''' <summary>
    ''' Negated cursor position inside the title label at the moment of the press, added to the
    ''' screen cursor while dragging.
    ''' </summary>
    Private diff As Point
    ''' <summary>
    ''' Default preview shown when no button is hovered; it is loaded at construction, so a missing
    ''' file makes creating the form fail.
    ''' </summary>
    Public System_Logo As Image = Image.FromFile(Application.StartupPath + "\figures\CO2\TK.png")

    Private Sub frm_Main_Prev_Activated(sender As Object, e As EventArgs) Handles Me.Activated


    End Sub

    Private Sub frm_Main_Prev_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim bmp As New Bitmap(Application.StartupPath + "\figures\logo\logo_welrevio.emf") 'leggi figura in memoria
        Dim bmpCO2 As New Bitmap(Application.StartupPath + "\figures\logo\Logo CO2 48x48 pixel.gif") 'leggi figura in memoria

        ' The zoom flag is set only when the zoom chart already holds series; otherwise it keeps
        ' its previous value.
        If frm_ZoomHP.ph_ChartZoom.Series.Count > 0 Then LibreriaGraficoZoom.DisegnatoSfondoZoom = True


        bmp.MakeTransparent(Color.White)
        pBox_Logo_Prev.Image = bmp
        pBox_System_Prev.Image = Nothing
        pBox_Logo_CO2.Image = bmpCO2
        ' Version 2.5, for example, appears as "v2.5"; build and revision are left out.
        lbl_logo.Text = "Welrevio Selection Software - Carbon Dioxide v" + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString

    End Sub

    Private Sub frm_Main_Prev_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim mypen As New Pen(Drawing.Brushes.SteelBlue)
        ' The frame is inset by 5 pixels on every side: a 400x300 form gets a rectangle at (5,5)
        ' sized 390x290.
        e.Graphics.DrawRectangle(mypen, 5, 5, Me.Width - 10, Me.Height - 10)
        mypen.Dispose()
    End Sub


    Private Sub cmd_MouseEnter(sender As Object, e As EventArgs) Handles cmd_NoFGas.MouseEnter, cmd_NoFGas.GotFocus, cmd_1MT.MouseEnter, cmd_1MT.GotFocus, cmd_2MT.MouseEnter, cmd_2MT.GotFocus, cmd_3MT.MouseEnter, cmd_3MT.GotFocus, cmd_2MT_Boost.MouseEnter, cmd_2MT_Boost.MouseEnter, cmd_2MT_Boost.GotFocus, cmd_2MT_Boost.GotFocus, cmd_3MT_Boost.MouseEnter, cmd_3MT_Boost.GotFocus, cmd_1MT_B.MouseEnter, cmd_1MT_B.GotFocus, cmd_1MT_E.MouseEnter, cmd_1MT_E.GotFocus, cmd_1MT_B_E.MouseEnter, cmd_1MT_B_E.GotFocus, cmd_2MT_Eco.MouseEnter, cmd_2MT_Eco.GotFocus, cmd_2MT_Boost_Eco.MouseEnter, cmd_2MT_Boost_Eco.MouseEnter, cmd_2MT_Boost_Eco.GotFocus, cmd_2MT_Boost_Eco.GotFocus, cmd_3MT_Eco.MouseEnter, cmd_3MT_Eco.GotFocus, cmd_3MT_Boost_Eco.MouseEnter, cmd_3MT_Boost_Eco.GotFocus, cmd_1MT_B_onlyLT.MouseEnter, cmd_1MT_B_onlyLT.GotFocus
        Dim cmd As Button = DirectCast(sender, Button)

        Dim BNName As String = cmd.Name
        ' Substring(3) drops "cmd" but keeps the underscore: "cmd_2MT_Eco" becomes "CO2_2MT_Eco",
        ' so figures\CO2\CO2_2MT_Eco.emf is loaded.
        BNName = "CO2" + BNName.ToString.Substring(3)

        ' The new image is loaded before the old one is disposed, so the Paint handler never sees
        ' a disposed System_Logo.
        Dim oldLogo As Image = System_Logo
        System_Logo = Image.FromFile(Application.StartupPath + "\figures\CO2\" + BNName + ".emf")
        If oldLogo IsNot Nothing Then oldLogo.Dispose()
        ' Refresh repaints at once instead of waiting for the next paint message.
        pBox_System_Prev.Refresh()


    End Sub
    Private Sub cmd_1MT_MouseLeave(sender As Object, e As EventArgs) Handles cmd_NoFGas.MouseLeave, cmd_1MT.MouseLeave, cmd_2MT.MouseLeave, cmd_3MT.MouseLeave, cmd_2MT_Boost.MouseLeave, cmd_2MT_Boost.MouseLeave, cmd_3MT_Boost.MouseLeave, cmd_1MT_B.MouseLeave, cmd_1MT_E.MouseLeave, cmd_1MT_B_E.MouseLeave, cmd_2MT_Eco.MouseLeave, cmd_2MT_Boost_Eco.MouseLeave, cmd_2MT_Boost_Eco.MouseLeave, cmd_3MT_Eco.MouseLeave, cmd_3MT_Boost_Eco.MouseLeave, cmd_1MT_B_onlyLT.MouseLeave, cmd_NoFGas.LostFocus, cmd_1MT.LostFocus, cmd_2MT.LostFocus, cmd_3MT.LostFocus, cmd_2MT_Boost.LostFocus, cmd_2MT_Boost.LostFocus, cmd_3MT_Boost.LostFocus, cmd_1MT_B.LostFocus, cmd_1MT_E.LostFocus, cmd_1MT_B_E.LostFocus, cmd_2MT_Eco.LostFocus, cmd_2MT_Boost_Eco.LostFocus, cmd_2MT_Boost_Eco.LostFocus, cmd_3MT_Eco.LostFocus, cmd_3MT_Boost_Eco.LostFocus, cmd_1MT_B_onlyLT.LostFocus


        Dim oldLogo As Image = System_Logo
        System_Logo = Image.FromFile(Application.StartupPath + "\figures\CO2\TK.png")
        If oldLogo IsNot Nothing Then oldLogo.Dispose()
        pBox_System_Prev.Refresh()


    End Sub


    Private Sub frm_title_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl_title.MouseDown
        ' Storing the negative offset lets MouseMove add it directly with Offset.
        diff = New Point(-e.X, -e.Y)
    End Sub

    Private Sub frm_title_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl_title.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim newLocation As Point = MousePosition
            ' A press at (20,8) in the label with the cursor at screen (500,300) moves the form to
            ' (480,292), keeping the grabbed point under the cursor.
            newLocation.Offset(diff.X, diff.Y)
            Me.Location = newLocation
        End If
    End Sub

    Private Sub frm_title_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl_title.MouseUp

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmd_Exit.Click
        Close()
    End Sub


    Private Sub cmd_NoFGas_Click(sender As Object, e As EventArgs) Handles cmd_NoFGas.Click, cmd_1MT.Click, cmd_2MT.Click, cmd_3MT.Click, cmd_2MT_Boost.Click, cmd_3MT_Boost.Click, cmd_1MT_B.Click, cmd_1MT_E.Click, cmd_1MT_B_E.Click, cmd_1MT_B_E.Click, cmd_2MT_Eco.Click, cmd_2MT_Eco.Click, cmd_3MT_Boost_Eco.Click, cmd_3MT_Boost_Eco.Click, cmd_3MT_Eco.Click, cmd_3MT_Eco.Click, cmd_2MT_Boost_Eco.Click, cmd_2MT_Boost_Eco.Click, cmd_1MT_B_onlyLT.Click

        Dim cmd As Button = DirectCast(sender, Button)

        Dim BNName As String = cmd.Name

        ' Buttons without their own Case fall into Case Else: cmd_3MT_Eco, for example, gets
        ' {0,0,0,0,1,0}, the same as cmd_1MT.
        Select Case BNName
            Case "cmd_NoFGas"
                System_Configuration = New Integer() {0, 0, 0, 0, 0, 0}
            Case "cmd_1MT"
                System_Configuration = New Integer() {0, 0, 0, 0, 1, 0}
            Case "cmd_1MT_E"
                System_Configuration = New Integer() {0, 0, 0, 0, 1, 1}
            Case "cmd_1MT_B"
                System_Configuration = New Integer() {0, 0, 1, 0, 1, 0}
            Case "cmd_1MT_B_E"
                System_Configuration = New Integer() {0, 0, 1, 0, 1, 1}
            Case "cmd_1MT_B_onlyLT"
                System_Configuration = New Integer() {0, 0, 1, 0, 1, 3}
            Case Else
                System_Configuration = New Integer() {0, 0, 0, 0, 1, 0}
        End Select

        ' This form is not hidden here, so both windows stay open.
        frm_Main.Show()

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        Dim CheckOK As Integer = GestioneDownload.CheckUpdate()

        ' Only a result of 1 produces a message; any other value returns silently.
        If CheckOK = 1 Then
            MsgBox("Sorry: No update available at the moment", vbInformation, "Welrevio Selection Software - CO2")
            Return
        End If

    End Sub

    Private Sub frm_Main_Prev_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Returning to this window discards frm_Main, so the next access to the default
            ' instance creates a fresh form.
            frm_Main.Close()
            frm_Main.Dispose()
        End If
    End Sub

    Private Sub pBox_System_Prev_Paint(sender As Object, e As PaintEventArgs) Handles pBox_System_Prev.Paint
        Dim H As Integer
        Dim W As Integer
        'border anti-aliasing:
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality


        With pBox_System_Prev
            'con riempimento bianco:
            e.Graphics.FillRectangle(Brushes.White, .ClientRectangle.X, .ClientRectangle.Y, .Width, .Height)
        End With

        H = pBox_System_Prev.Height
        ' Width is scaled to keep the aspect ratio at full height: a 400x200 image in a box 100
        ' high gets W = 200.
        W = CInt(System_Logo.Width * pBox_System_Prev.Height / System_Logo.Height)

        ' Integer division centres the image: a box 300 wide with W = 200 draws at x = 50.
        e.Graphics.DrawImage(System_Logo, (pBox_System_Prev.Width - W) \ 2, 0, W, H)

    End Sub
End Class
