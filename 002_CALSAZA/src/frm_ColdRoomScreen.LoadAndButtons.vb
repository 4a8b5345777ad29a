' Form part for a cold-room screen that handles its load, OK and default buttons, sharing state
' through fields and controls on frmMainScreen. Load shows the info icons, selects the general tab
' and the first product type, and calls CRassegnavalori. OK copies the total load into the main
' screen's target. It then checks the room temperature against the evaporating temperature plus
' superheat and may overwrite the main screen's evaporator inputs. Default rewrites every
' cold-room field on frmMainScreen, clears both tables and calls CRassegnavalori again with
' aggiornalimiti held False.
Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    Private Sub frm_ColdRoomScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each info picture box gets its own Bitmap loaded from the same file under the startup
        ' folder, so a missing file makes the Bitmap constructor throw during load.
        Me.pBox_CRinfosurrcond.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfosurrcond.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfoinsmaterial.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfoinsmaterial.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfoopenings.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfoopenings.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfoproduct.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfoproduct.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfostorage.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfostorage.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfodefrost.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfodefrost.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinforoomcond.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinforoomcond.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfoother.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfoother.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfocoolfan.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfocoolfan.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfofloorins.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfofloorins.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfoairtemp.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfoairtemp.BackgroundImageLayout = ImageLayout.Zoom
        Me.pBox_CRinfoAddDel.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\figures\logo\info.png")
        Me.pBox_CRinfoAddDel.BackgroundImageLayout = ImageLayout.Zoom

        tabColdRoom.SelectedTab = tabCRgeneral

        ' Index 0 needs the combo box to already hold at least one item, or the assignment throws.
        Me.box_CRprodtype.SelectedIndex = 0
        isColdRoom = True
        CRassegnavalori()
        ' CRprocedi is set True only after CRassegnavalori returns, so code reading it during that
        ' call still sees its earlier value.
        CRprocedi = True
    End Sub

    Private Sub cmd_CRok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_CRok.Click
        Dim Dt As Double
        Dim OHt As Double

        ' CDec throws on empty or non-numeric text, so the handler stops here before any check
        ' runs.
        frmMainScreen.ud_QTarget.Value = CDec(txt_CRtotload.Text)

        ' OHt ends up in internal units. With index 0, ud_OH is already a difference and is
        ' converted through gbUM(6). Otherwise it is converted as a temperature through gbUM(5)
        ' and Te is subtracted. For example, an initial temperature of 10 and Te of -5 give OHt =
        ' 15.
        If frmMainScreen.box_OH.SelectedIndex = 0 Then
            OHt = frmMainScreen.gbUM(6).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_OH.Value))
        Else
            OHt = frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_OH.Value)) - frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value)) 'differenza di temperatura tra temperatura iniziale e temperatura di evaporazione
        End If

        ' Dt is the evaporator superheat in internal units. With index 0 it is taken as an
        ' absolute difference. Otherwise ud_EvOH is a percentage of OHt, so 20 with OHt = 15 gives
        ' Dt = 3.
        If frmMainScreen.box_EvOH.SelectedIndex = 0 Then
            Dt = frmMainScreen.gbUM(6).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_EvOH.Value))
        Else
            Dt = Convert.ToDouble(frmMainScreen.ud_EvOH.Value / 100) * OHt
        End If

        ' The check fires when the room is colder than Te + Dt. For example, with Te = -5 and Dt =
        ' 3, a room at -3 triggers it and a room at 0 does not.
        If frmMainScreen.CRroomtemp < frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value)) + Dt Then
            ' When Te itself is above the room, Te is pulled down to room minus DTmin, and both
            ' superheat and OH are switched to absolute mode and set to DTmin.
            If frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value)) > frmMainScreen.CRroomtemp Then
                MsgBox("Error: The room temperature is lower than the evaporating temperature. It is suggested to consider a minimum temperature difference between the room temperature and the evaporating temperature >= " & frmMainScreen.gbUM(6).CustomUM(DTmin) & " " & frmMainScreen.gbUM(6).Unità & ". The evaporating temperature and the evaporator superheating will be set, respectively, equal to " & frmMainScreen.gbUM(5).CustomUM(frmMainScreen.CRroomtemp - DTmin) & " " & frmMainScreen.gbUM(5).Unità & " and " & frmMainScreen.gbUM(6).CustomUM(DTmin) & " " & frmMainScreen.gbUM(6).Unità, MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

                ' CustomUM converts back to display units because the controls hold display
                ' values. A NumericUpDown throws if the result falls outside its Minimum and
                ' Maximum.
                frmMainScreen.ud_Te.Value = frmMainScreen.gbUM(5).CustomUM(frmMainScreen.CRroomtemp - DTmin)

                frmMainScreen.box_EvOH.SelectedIndex = 0
                frmMainScreen.ud_EvOH.Value = frmMainScreen.gbUM(6).CustomUM(DTmin)

                frmMainScreen.box_OH.SelectedIndex = 0
                frmMainScreen.ud_OH.Value = frmMainScreen.gbUM(6).CustomUM(DTmin)
            Else
                ' Here Te <= room < Te + Dt, so the superheat is shrunk to room minus Te, which
                ' puts the evaporator outlet exactly at room temperature. For example, Te = -5 and
                ' room = -3 give a superheat of 2.
                MsgBox("Error: The room temperature is lower than the outlet temperature of the evaporator. It is suggested to consider a minimum temperature difference between the room temperature and the evaporating temperature >= " & frmMainScreen.gbUM(6).CustomUM(DTmin) & " " & frmMainScreen.gbUM(6).Unità & ". The evaporator superheating will be set equal to " & frmMainScreen.gbUM(6).CustomUM(frmMainScreen.CRroomtemp - frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value))) & " " & frmMainScreen.gbUM(6).Unità & ".", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

                frmMainScreen.box_EvOH.SelectedIndex = 0
                frmMainScreen.ud_EvOH.Value = frmMainScreen.gbUM(6).CustomUM(frmMainScreen.CRroomtemp - frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value)))

                frmMainScreen.box_OH.SelectedIndex = 0
                frmMainScreen.ud_OH.Value = frmMainScreen.gbUM(6).CustomUM(frmMainScreen.CRroomtemp - frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value)))
            End If
        ElseIf frmMainScreen.CRroomtemp - frmMainScreen.gbUM(5).ReverseCustomUM(Convert.ToDouble(frmMainScreen.ud_Te.Value)) < DTmin Then
            ' This is reached only when the room is at or above Te + Dt. It only warns and leaves
            ' every main-screen value unchanged.
            MsgBox("Warning: The difference between the room temperature and the evaporating temperature is very low. It is suggested to consider a minimum temperature difference >= " & frmMainScreen.gbUM(6).CustomUM(DTmin) & " " & frmMainScreen.gbUM(6).Unità, MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Defaults are written straight into frmMainScreen's fields, not into this form's controls.
    ''' The later CRassegnavalori call is what makes them reach the screen.
    ''' </summary>
    Private Sub cmd_CRdefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_CRdefault.Click
        With frmMainScreen
            .CRlength = 5
            .CRwidth = 5
            .CRheight = 3
            .CRroomtemp = 5
            .CRroomrelhum = 90
            .CRoperhours = 17
            .CRsurrtemp = 25
            .CRbelowtemp = 15
            .boxCRventilation = 0
            .boxCRmaterial = 0
            .ckCRfloorins = True
            .CRthick = 0.1
            .CRprodtypeindex = 0
            .CRprodnameindex = 0
            .CRprodstock = 10000
            .CRprodreplace = 2000
            .CRprodtemp = 10
            .CRcooltime = 8
            ' Both tables are emptied, and tblprodCRcount is reset so the product count matches
            ' the now-empty product table.
            tblmaterials.Rows.Clear()
            tblproducts.Rows.Clear()
            .tblprodCRcount = 0
            .CRairtemp = 25
            .CRairrelhum = 50
            .CRnopenings = 5
            .boxCRopenings = 1
            .CRPcoolfans = 0.3
            .boxCRtypedef = 0
            .CRPdefrost = 0.3
            .CRndefrost = 5
            .CRdefduration = 0.5
            .ckCRlighting = True
            .CRPlight = 0.3
            .CRhlight = 4
            .ckCRpeople = True
            .CRnpeople = 2
            .CRhpeople = 4
            .boxCRintensity = 1
            .ckCRother = False
            .CRPother = 0
            .CRhother = 0
            .optCRcustom = False
            .optCRstandard = True
            .CRthickwall = 0.1
            .CRthickceil = 0.1
            .CRthickfloor = 0.1
            .boxCRunit = 0
            .CRcondwall = 0.025
            .CRcondceil = 0.025
            .CRcondfloor = 0.025
            .boxCRmaterial2 = 0
            .boxCRmaterial3 = 0
            .CRusageperc = 60

            ' aggiornalimiti is held False only for the duration of this CRassegnavalori call and
            ' set back to True once it returns.
            aggiornalimiti = False
            CRassegnavalori()
            aggiornalimiti = True
        End With
        ' After the reset, the user is returned to the general tab with the cursor in the length
        ' field.
        tabColdRoom.SelectedTab = tabCRgeneral
        ud_CRlength.Focus()
    End Sub

End Class
