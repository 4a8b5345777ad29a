''' <summary>
''' A print-options dialog that collects three free-text customer lines and a set of section
''' checkboxes, taking its starting state from frmMainScreen. Load sets captions from the
''' dictionary, decides which optional boxes are shown or enabled, moves them to close gaps and
''' resizes the form. ck_all and the shared per-box handler keep the "all" box in step with the
''' others. They detach handlers while setting boxes in code so the two do not keep triggering each
''' other. Printing writes the lines back to frmMainScreen and closes with DialogResult.OK.
''' </summary>
Public Class frm_printTech
    Private Sub cmd_PrintTech_Click(sender As Object, e As EventArgs) Handles cmd_Print.Click
        ' Always three elements in textbox order, blank lines included.
        frmMainScreen.gbCustomerLines = {txt_line1.Text, txt_line2.Text, txt_line3.Text}
        Me.Close()
    End Sub

    Private Sub frm_printTech_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting DialogResult on the button makes a ShowDialog caller see OK when the form closes
        ' after a print.
        cmd_Print.DialogResult = Windows.Forms.DialogResult.OK
        Dim withEcoD As Boolean = False
        Me.AcceptButton = cmd_Print
        txt_line1.Text = ""
        txt_line2.Text = ""
        txt_line3.Text = ""
        ' Coupling is offered only when box_pSupDisp has no selection (SelectedIndex -1). The tick
        ' set here is reset to False near the end of Load.
        If frmMainScreen.box_pSupDisp.SelectedIndex < 0 Then ck_coup.Visible = True : ck_coup.Checked = True Else ck_coup.Visible = False : ck_coup.Checked = False
        If frmMainScreen.gbIsAirCondUnit And Not frmMainScreen.isCina Then
            ' EcoD needs an air-conditioning unit outside the isCina case, plus either an isEC
            ' family or a visible lbl_SEPR with EcoDesignCert above 1. For example, EcoDesignCert
            ' 1 with a non-EC family hides it. Indexing by SelectedIndex requires a family
            ' selection.
            If frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).isEC Or (frmMainScreen.lbl_SEPR.Visible And frmMainScreen.EcoDesignCert > 1) Then
                withEcoD = True
                ck_EcoD.Visible = True
                ck_EcoD.Checked = True
            Else
                withEcoD = False
                ck_EcoD.Visible = False
                ck_EcoD.Checked = False
            End If
        Else
            withEcoD = False
            ck_EcoD.Visible = False
            ck_EcoD.Checked = False
        End If

        With frmMainScreen.gbDizionario
            Me.lbl_coupling.Text = .Desc2(2111) & ":"
            Me.Label2.Text = .Desc2(2112) & ":"
            Me.Label3.Text = .Desc2(250) & ":"
            cmd_Print.Text = .Desc2(38)
            Me.ck_all.Text = .Desc2(229)
            Me.ck_perf.Text = .Desc2(111)
            Me.ck_lim.Text = .Desc2(112)
            Me.ck_char.Text = .Desc2(115)
            Me.ck_tech.Text = .Desc2(110)
            Me.ck_dim.Text = .Desc2(113)
            Me.ck_sound.Text = .Desc2(2131)
            Me.ck_coup.Text = .Desc2(2133)
            Me.ck_oilCool.Text = .Desc2(260)
            Me.ck_oilSep.Text = .Desc2(2070)
            Me.ck_PI.Text = .Desc2(504)
        End With

        'From Screen it depends...
        If frmMainScreen.isTecData = False Then
            ' Outside tech-data mode, ck_perf_CheckedChanged will not let performance or limits
            ' stay unticked. If ck_lim was ticked, unticking it here runs that handler, which
            ' ticks it back.
            ck_perf.Checked = True
            ck_lim.Checked = False
            If frmMainScreen.Panel3.Visible Then
                ck_oilCool.Visible = True
                ck_oilCool.Checked = False
                ck_oilSep.Visible = True
                ck_oilSep.Checked = False
                ' With the oil rows shown, coupling and PI both move to y 230, and the form grows
                ' to 290 to fit them.
                If frmMainScreen.box_pSupDisp.SelectedIndex < 0 Then ck_coup.Location = New Point(ck_coup.Location.X, 230)
                ck_PI.Location = New Point(ck_PI.Location.X, 230)
                Me.Height = 290
                ' Oil cooling is enabled only when the refrigerant is none of R717, R290, R600a or
                ' R1234yf and the computed oil cooling capacity is non-zero.
                ck_oilCool.Enabled = frmMainScreen.box_Refrigerant.SelectedItem <> "R717" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R290" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R600a" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R1234yf" AndAlso frmMainScreen.Ciclo.PTotalComp.OilCoolingCapacity_FS <> 0
                ck_oilSep.Enabled = frmMainScreen.box_Refrigerant.SelectedItem <> "R717" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R290" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R600a" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R1234yf"
                ' The separator also needs cmd_OilSep visible on the main screen, whatever the
                ' refrigerant test gave.
                If Not frmMainScreen.cmd_OilSep.Visible Then : ck_oilSep.Enabled = False : End If
            Else
                ck_oilCool.Visible = False
                ck_oilCool.Checked = False
                ck_oilSep.Visible = False
                ck_oilSep.Checked = False
                ' With the oil rows hidden, PI takes the oil-cooling row, and coupling (or else
                ' EcoD) takes the oil-separator row, so the form shrinks to 265.
                ck_PI.Location = New Point(ck_PI.Location.X, ck_oilCool.Location.Y)
                If frmMainScreen.box_pSupDisp.SelectedIndex < 0 Then
                    ck_coup.Location = New Point(ck_coup.Location.X, ck_oilSep.Location.Y)
                ElseIf withEcoD Then
                    ck_EcoD.Location = New Point(ck_EcoD.Location.X, ck_oilSep.Location.Y)
                End If
                Me.Height = 265
            End If
        Else
            ck_perf.Checked = False
            ck_lim.Checked = False
            ck_oilCool.Visible = False
            ck_oilCool.Checked = False
            ck_oilSep.Visible = False
            ck_oilSep.Checked = False
            ck_PI.Location = New Point(ck_PI.Location.X, ck_oilCool.Location.Y)
            If frmMainScreen.box_pSupDisp.SelectedIndex < 0 Then
                ck_coup.Location = New Point(ck_coup.Location.X, ck_oilSep.Location.Y)
            ElseIf withEcoD Then
                ck_EcoD.Location = New Point(ck_EcoD.Location.X, ck_oilSep.Location.Y)
            End If
            Me.Height = 265
        End If

        ' Every section box starts unticked except ck_perf, which keeps its mode-dependent state.
        ck_char.Checked = False
        ck_tech.Checked = False
        ck_dim.Checked = False
        ck_sound.Checked = False
        ck_all.Checked = False
        If frmMainScreen.box_pSupDisp.SelectedIndex < 0 Then
            ck_coup.Checked = False
            ck_coup.Visible = True
        End If
        If withEcoD Then
            ck_EcoD.Checked = False
            ck_EcoD.Visible = True
        End If
        ' PI is shown only when tabPI_Env has more than one page; otherwise its visibility is left
        ' unchanged.
        If frmMainScreen.tabPI_Env.TabPages.Count > 1 Then
            ck_PI.Checked = False
            ck_PI.Visible = True
        End If
    End Sub

    Private Sub ck_all_CheckedChanged(sender As Object, e As EventArgs) Handles ck_all.CheckedChanged
        ' Detaching stops each programmatic tick below from calling back into ck_all and
        ' re-entering this method.
        RemoveHandler ck_perf.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_lim.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_char.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_tech.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_dim.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_sound.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_coup.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_EcoD.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_oilSep.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_oilCool.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_PI.CheckedChanged, AddressOf ck_perf_CheckedChanged
        ' Hidden optional boxes stay unticked. Oil boxes are ticked only when the same
        ' refrigerant, capacity and cmd_OilSep tests used to enable them pass.
        If ck_all.Checked Then
            ck_perf.Checked = True
            ck_lim.Checked = True
            ck_char.Checked = True
            ck_tech.Checked = True
            ck_dim.Checked = True
            ck_sound.Checked = True
            ck_all.Checked = True
            If ck_coup.Visible Then ck_coup.Checked = True
            If ck_EcoD.Visible Then ck_EcoD.Checked = True
            If ck_oilCool.Visible Then ck_oilCool.Checked = frmMainScreen.box_Refrigerant.SelectedItem <> "R717" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R290" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R600a" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R1234yf" AndAlso frmMainScreen.Ciclo.PTotalComp.OilCoolingCapacity_FS <> 0
            If ck_oilSep.Visible Then ck_oilSep.Checked = frmMainScreen.box_Refrigerant.SelectedItem <> "R717" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R290" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R600a" AndAlso frmMainScreen.box_Refrigerant.SelectedItem <> "R1234yf" AndAlso frmMainScreen.cmd_OilSep.Visible
            If ck_PI.Visible Then ck_PI.Checked = True
        Else
            ' Everything is cleared only when every applicable box is still ticked, that is, when
            ' the user unticked ck_all directly; hidden or disabled boxes count as ticked. If
            ' ck_all was cleared because one box was unticked, this test fails on that box and the
            ' other selections are kept.
            If ck_perf.Checked And ck_char.Checked And ck_tech.Checked And ck_dim.Checked And ck_lim.Checked And ck_sound.Checked And ((ck_coup.Checked Or Not ck_coup.Visible)) And ((ck_EcoD.Checked Or Not ck_EcoD.Visible)) And (((ck_oilSep.Checked Or Not ck_oilSep.Visible) Or Not ck_oilSep.Enabled)) And (((ck_oilCool.Checked Or Not ck_oilCool.Visible) Or Not ck_oilCool.Enabled)) And ((ck_PI.Checked Or Not ck_PI.Visible)) Then
                ' Outside tech-data mode, performance and limits stay ticked, consistent with the
                ' rule in ck_perf_CheckedChanged.
                If frmMainScreen.isTecData = True Then ck_perf.Checked = False
                If frmMainScreen.isTecData = True Then ck_lim.Checked = False
                ck_char.Checked = False
                ck_tech.Checked = False
                ck_dim.Checked = False
                ck_sound.Checked = False
                ck_all.Checked = False
                ck_EcoD.Checked = False
                ck_coup.Checked = False
                ck_oilSep.Checked = False
                ck_oilCool.Checked = False
                ck_PI.Checked = False
            End If
        End If
        AddHandler ck_perf.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_lim.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_char.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_tech.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_dim.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_sound.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_coup.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_EcoD.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_oilSep.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_oilCool.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_PI.CheckedChanged, AddressOf ck_perf_CheckedChanged
    End Sub

    Private Sub ck_perf_CheckedChanged(sender As Object, e As EventArgs) Handles ck_perf.CheckedChanged, ck_lim.CheckedChanged, ck_char.CheckedChanged, ck_tech.CheckedChanged, ck_dim.CheckedChanged, ck_sound.CheckedChanged, ck_coup.CheckedChanged, ck_EcoD.CheckedChanged, ck_oilSep.CheckedChanged, ck_oilCool.CheckedChanged, ck_PI.CheckedChanged
        ' Only perf and lim are detached because they are the only boxes this method can re-tick.
        ' Re-ticking the sender would otherwise fire this handler again.
        RemoveHandler ck_perf.CheckedChanged, AddressOf ck_perf_CheckedChanged
        RemoveHandler ck_lim.CheckedChanged, AddressOf ck_perf_CheckedChanged
        If Not CType(sender, CheckBox).Checked Then
            ' For example, outside tech-data mode unticking ck_perf ticks it straight back and
            ' leaves ck_all alone. In tech-data mode it falls through and clears ck_all.
            If ((CType(sender, CheckBox).Name = "ck_perf" Or CType(sender, CheckBox).Name = "ck_lim") And Not frmMainScreen.isTecData) Then
                CType(sender, CheckBox).Checked = True
            Else
                ' Clearing ck_all runs ck_all_CheckedChanged. That handler sees the just-unticked
                ' sender and leaves the other boxes as they are.
                ck_all.Checked = False
            End If
        End If
        AddHandler ck_perf.CheckedChanged, AddressOf ck_perf_CheckedChanged
        AddHandler ck_lim.CheckedChanged, AddressOf ck_perf_CheckedChanged
    End Sub


End Class
