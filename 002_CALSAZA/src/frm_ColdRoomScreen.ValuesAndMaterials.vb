' Moves cold-room project data between the main screen's stored fields and this form's input
' controls, and lets the user add or remove material layers. CRassegnavalori reads frmMainScreen
' values, converts them with gbUM(n).CustomUM into the display unit, clamps them into each
' control's range and sets matching unit labels and decimal places. salvavalori does the reverse
' with ReverseCustomUM, so the project always holds values in the gbUM base unit. The two methods
' must agree on the product-table column order and on the conductivity scaling by condfactor. The
' layer buttons keep tblmaterials below limitelayers and only ever add or remove at the end.
Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    ' ASSEGNA DAT I DAL PROGETTO ALLA MASCHERA DI INPUT
    Private Sub CRassegnavalori()

        ' Fills the form from the project, so it has to run before the user edits and before
        ' salvavalori reads the controls back.
        With frmMainScreen
            ' Each limit is converted from its current value, so aggiornalimiti decides whether
            ' this pass rescales the ranges into the display unit. The limits must be converted
            ' before any Value is set, because the clamps below use them.
            If aggiornalimiti Then
                ' gbUM(13) serves lengths and thicknesses, gbUM(5) temperatures, gbUM(11) product
                ' quantities and gbUM(1) powers. A control and its label must keep using the same
                ' index in both methods.
                ud_CRlength.Maximum = .gbUM(13).CustomUM(ud_CRlength.Maximum)
                ud_CRlength.Minimum = .gbUM(13).CustomUM(ud_CRlength.Minimum)
                ud_CRwidth.Maximum = .gbUM(13).CustomUM(ud_CRwidth.Maximum)
                ud_CRwidth.Minimum = .gbUM(13).CustomUM(ud_CRwidth.Minimum)
                ud_CRheight.Maximum = .gbUM(13).CustomUM(ud_CRheight.Maximum)
                ud_CRheight.Minimum = .gbUM(13).CustomUM(ud_CRheight.Minimum)
                ud_CRroomtemp.Maximum = .gbUM(5).CustomUM(ud_CRroomtemp.Maximum)
                ud_CRroomtemp.Minimum = .gbUM(5).CustomUM(ud_CRroomtemp.Minimum)
                ud_CRsurrtemp.Maximum = .gbUM(5).CustomUM(ud_CRsurrtemp.Maximum)
                ud_CRsurrtemp.Minimum = .gbUM(5).CustomUM(ud_CRsurrtemp.Minimum)
                ud_CRbelowtemp.Maximum = .gbUM(5).CustomUM(ud_CRbelowtemp.Maximum)
                ud_CRbelowtemp.Minimum = .gbUM(5).CustomUM(ud_CRbelowtemp.Minimum)
                ud_CRthick.Maximum = .gbUM(13).CustomUM(ud_CRthick.Maximum)
                ud_CRthick.Minimum = .gbUM(13).CustomUM(ud_CRthick.Minimum)
                ud_CRprodstock.Maximum = .gbUM(11).CustomUM(ud_CRprodstock.Maximum)
                ud_CRprodstock.Minimum = .gbUM(11).CustomUM(ud_CRprodstock.Minimum)
                ud_CRprodreplace.Maximum = .gbUM(11).CustomUM(ud_CRprodreplace.Maximum)
                ud_CRprodreplace.Minimum = .gbUM(11).CustomUM(ud_CRprodreplace.Minimum)
                ud_CRprodtemp.Maximum = .gbUM(5).CustomUM(ud_CRprodtemp.Maximum)
                ud_CRprodtemp.Minimum = .gbUM(5).CustomUM(ud_CRprodtemp.Minimum)
                ud_CRairtemp.Maximum = .gbUM(5).CustomUM(ud_CRairtemp.Maximum)
                ud_CRairtemp.Minimum = .gbUM(5).CustomUM(ud_CRairtemp.Minimum)
                ud_CRPcoolfans.Maximum = .gbUM(1).CustomUM(ud_CRPcoolfans.Maximum)
                ud_CRPcoolfans.Minimum = .gbUM(1).CustomUM(ud_CRPcoolfans.Minimum)
                ud_CRPdefrost.Maximum = .gbUM(1).CustomUM(ud_CRPdefrost.Maximum)
                ud_CRPdefrost.Minimum = .gbUM(1).CustomUM(ud_CRPdefrost.Minimum)
                ud_CRPlight.Maximum = .gbUM(1).CustomUM(ud_CRPlight.Maximum)
                ud_CRPlight.Minimum = .gbUM(1).CustomUM(ud_CRPlight.Minimum)
                ud_CRPother.Maximum = .gbUM(1).CustomUM(ud_CRPother.Maximum)
                ud_CRPother.Minimum = .gbUM(1).CustomUM(ud_CRPother.Minimum)
                ud_CRthickwall.Maximum = .gbUM(13).CustomUM(ud_CRthickwall.Maximum)
                ud_CRthickwall.Minimum = .gbUM(13).CustomUM(ud_CRthickwall.Minimum)
                ud_CRthickceil.Maximum = .gbUM(13).CustomUM(ud_CRthickceil.Maximum)
                ud_CRthickceil.Minimum = .gbUM(13).CustomUM(ud_CRthickceil.Minimum)
                ud_CRthickfloor.Maximum = .gbUM(13).CustomUM(ud_CRthickfloor.Maximum)
                ud_CRthickfloor.Minimum = .gbUM(13).CustomUM(ud_CRthickfloor.Minimum)
            End If

            ' 3 -Dimensioni
            ud_CRlength.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRlength), ud_CRlength.Maximum), ud_CRlength.Minimum)
            ' DecimalPlaces and the unit label come from the same gbUM entry, so the shown
            ' precision matches the unit chosen.
            ud_CRlength.DecimalPlaces = .gbUM(13).Precision
            lbl_CRlength_UM.Text = .gbUM(13).Unità
            ud_CRwidth.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRwidth), ud_CRwidth.Maximum), ud_CRwidth.Minimum)
            ud_CRwidth.DecimalPlaces = .gbUM(13).Precision
            lbl_CRwidth_UM.Text = .gbUM(13).Unità
            ud_CRheight.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRheight), ud_CRheight.Maximum), ud_CRheight.Minimum)
            ud_CRheight.DecimalPlaces = .gbUM(13).Precision
            lbl_CRheight_UM.Text = .gbUM(13).Unità
            ud_CRroomtemp.Value = Math.Max(Math.Min(.gbUM(5).CustomUM(.CRroomtemp), ud_CRroomtemp.Maximum), ud_CRroomtemp.Minimum)
            ud_CRroomtemp.DecimalPlaces = .gbUM(5).Precision
            lbl_CRroomtemp_UM.Text = .gbUM(5).Unità
            ' Relative humidity and operating hours are copied as stored, with no unit conversion
            ' and no clamping.
            ud_CRroomrelhum.Value = .CRroomrelhum
            ud_CRoperhours.Value = .CRoperhours
            ud_CRsurrtemp.Value = Math.Max(Math.Min(.gbUM(5).CustomUM(.CRsurrtemp), ud_CRsurrtemp.Maximum), ud_CRsurrtemp.Minimum)
            ud_CRsurrtemp.DecimalPlaces = .gbUM(5).Precision
            lbl_CRsurrtemp_UM.Text = .gbUM(5).Unità
            ud_CRbelowtemp.Value = Math.Max(Math.Min(.gbUM(5).CustomUM(.CRbelowtemp), ud_CRbelowtemp.Maximum), ud_CRbelowtemp.Minimum)
            ud_CRbelowtemp.DecimalPlaces = .gbUM(5).Precision
            lbl_CRbelowtemp_UM.Text = .gbUM(5).Unità
            ' Combo and check states are stored as plain indices and booleans and come back
            ' unchanged.
            box_CRventilation.SelectedIndex = .boxCRventilation
            box_CRmaterial.SelectedIndex = .boxCRmaterial
            ck_CRfloorins.Checked = .ckCRfloorins
            ud_CRthick.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRthick), ud_CRthick.Maximum), ud_CRthick.Minimum)
            ud_CRthick.DecimalPlaces = .gbUM(13).Precision
            lbl_CRthick_UM.Text = .gbUM(13).Unità
            ' Column headers carry the current unit. vbCr splits each header onto two lines.
            tblproducts.Columns(1).HeaderText = "Q. Stocked" + vbCr + "[" + .gbUM(11).Unità + "]"
            tblproducts.Columns(2).HeaderText = "Q. Replaced" + vbCr + "[" + .gbUM(11).Unità + "/day]"
            tblproducts.Columns(3).HeaderText = "Inlet temp." + vbCr + "[" + .gbUM(5).Unità + "]"
            ' Rows are appended in the column order name, stocked, replaced, inlet temperature,
            ' cooling time. salvavalori reads the cells back by the same indexes 0 to 4.
            If .tblprodCRcount > 0 Then
                For CRct As Integer = 0 To .tblprodCRcount - 1
                    ' Only the quantity and temperature columns are converted. The name and
                    ' cooling time go in as stored.
                    tblproducts.Rows.Add(.tblprodCRname(CRct), .gbUM(11).CustomUM(.tblprodCRqstock(CRct)), .gbUM(11).CustomUM(.tblprodCRqreplace(CRct)), .gbUM(5).CustomUM(.tblprodCRtempin(CRct)), .tblprodCRcooltime(CRct))
                Next
            End If
            ' The product type index is set before the product index.
            box_CRprodtype.SelectedIndex = .CRprodtypeindex
            box_CRprod.SelectedIndex = .CRprodnameindex
            ud_CRprodstock.Value = Math.Max(Math.Min(.gbUM(11).CustomUM(.CRprodstock), ud_CRprodstock.Maximum), ud_CRprodstock.Minimum)
            ud_CRprodstock.DecimalPlaces = .gbUM(11).Precision
            lbl_CRprodstock_UM.Text = .gbUM(11).Unità
            ud_CRprodreplace.Value = Math.Max(Math.Min(.gbUM(11).CustomUM(.CRprodreplace), ud_CRprodreplace.Maximum), ud_CRprodreplace.Minimum)
            ud_CRprodreplace.DecimalPlaces = .gbUM(11).Precision
            ' The replacement quantity is a daily rate, so its label adds "/day" to the quantity
            ' unit.
            lbl_CRprodreplace_UM.Text = .gbUM(11).Unità + "/day"
            ud_CRprodtemp.Value = Math.Max(Math.Min(.gbUM(5).CustomUM(.CRprodtemp), ud_CRprodtemp.Maximum), ud_CRprodtemp.Minimum)
            ud_CRprodtemp.DecimalPlaces = .gbUM(5).Precision
            lbl_CRprodtemp_UM.Text = .gbUM(5).Unità
            ud_CRcooltime.Value = .CRcooltime
            ' These labels only show units. No values are loaded into them here.
            lbl_CRmintemp_UM.Text = .gbUM(5).Unità
            lbl_CRmaxtemp_UM.Text = .gbUM(5).Unità
            lbl_CRmaxstock_UM.Text = .gbUM(11).Unità
            ud_CRairtemp.Value = Math.Max(Math.Min(.gbUM(5).CustomUM(.CRairtemp), ud_CRairtemp.Maximum), ud_CRairtemp.Minimum)
            ud_CRairtemp.DecimalPlaces = .gbUM(5).Precision
            lbl_CRairtemp_UM.Text = .gbUM(5).Unità
            ud_CRairrelhum.Value = .CRairrelhum
            box_CRopenings.SelectedIndex = .boxCRopenings
            ' The opening count is loaded only when opening choice 3 is selected, otherwise the
            ' control keeps what it had. salvavalori still saves the control's value whatever the
            ' choice.
            If .boxCRopenings = 3 Then ud_CRnopenings.Value = .CRnopenings
            ud_CRPcoolfans.Value = Math.Max(Math.Min(.gbUM(1).CustomUM(.CRPcoolfans), ud_CRPcoolfans.Maximum), ud_CRPcoolfans.Minimum)
            ud_CRPcoolfans.DecimalPlaces = .gbUM(1).Precision
            lbl_CRPcoolfans_UM.Text = .gbUM(1).Unità
            box_CRtypedef.SelectedIndex = .boxCRtypedef
            ud_CRPdefrost.Value = Math.Max(Math.Min(.gbUM(1).CustomUM(.CRPdefrost), ud_CRPdefrost.Maximum), ud_CRPdefrost.Minimum)
            ud_CRPdefrost.DecimalPlaces = .gbUM(1).Precision
            lbl_CRPdefrost_UM.Text = .gbUM(1).Unità
            ud_CRndefrost.Value = .CRndefrost
            ud_CRdefduration.Value = .CRdefduration
            ck_CRlighting.Checked = .ckCRlighting
            ud_CRPlight.Value = Math.Max(Math.Min(.gbUM(1).CustomUM(.CRPlight), ud_CRPlight.Maximum), ud_CRPlight.Minimum)
            ud_CRPlight.DecimalPlaces = .gbUM(1).Precision
            lbl_CRPlight_UM.Text = .gbUM(1).Unità
            ud_CRhlight.Value = .CRhlight
            ck_CRpeople.Checked = .ckCRpeople
            ud_CRnpeople.Value = .CRnpeople
            ud_CRhpeople.Value = .CRhpeople
            box_CRintensity.SelectedIndex = .boxCRintensity
            ck_CRother.Checked = .ckCRother
            ud_CRPother.Value = Math.Max(Math.Min(.gbUM(1).CustomUM(.CRPother), ud_CRPother.Maximum), ud_CRPother.Minimum)
            ud_CRPother.DecimalPlaces = .gbUM(1).Precision
            lbl_CRPother_UM.Text = .gbUM(1).Unità
            ud_CRhother.Value = .CRhother
            ' Both option states are copied separately rather than derived from one another.
            opt_CRstandard.Checked = .optCRstandard
            opt_CRcustom.Checked = .optCRcustom
            ud_CRthickwall.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRthickwall), ud_CRthickwall.Maximum), ud_CRthickwall.Minimum)
            ud_CRthickwall.DecimalPlaces = .gbUM(13).Precision
            lbl_CRthickwall_UM.Text = .gbUM(13).Unità
            ud_CRthickceil.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRthickceil), ud_CRthickceil.Maximum), ud_CRthickceil.Minimum)
            ud_CRthickceil.DecimalPlaces = .gbUM(13).Precision
            lbl_CRthickceil_UM.Text = .gbUM(13).Unità
            ud_CRthickfloor.Value = Math.Max(Math.Min(.gbUM(13).CustomUM(.CRthickfloor), ud_CRthickfloor.Maximum), ud_CRthickfloor.Minimum)
            ud_CRthickfloor.DecimalPlaces = .gbUM(13).Precision
            lbl_CRthickfloor_UM.Text = .gbUM(13).Unità
            ' Conductivities are stored in the unit for index 0. With any other unit they are
            ' shown multiplied by condfactor. A stored 0.04 appears as 0.04 × condfactor, and
            ' salvavalori divides by condfactor again, so the project keeps the index-0 value.
            If .boxCRunit = 0 Then
                ud_CRcondwall.Value = .CRcondwall
                ud_CRcondceil.Value = .CRcondceil
                ud_CRcondfloor.Value = .CRcondfloor
            Else
                ' Only the maxima are scaled here, and only when aggiornalimiti is set. The minima
                ' keep their values.
                If aggiornalimiti Then
                    ud_CRcondwall.Maximum = ud_CRcondwall.Maximum * condfactor
                    ud_CRcondceil.Maximum = ud_CRcondceil.Maximum * condfactor
                    ud_CRcondfloor.Maximum = ud_CRcondfloor.Maximum * condfactor
                End If
                ud_CRcondwall.Value = .CRcondwall * condfactor
                ud_CRcondceil.Value = .CRcondceil * condfactor
                ud_CRcondfloor.Value = .CRcondfloor * condfactor
            End If
            box_CRmaterial2.SelectedIndex = .boxCRmaterial2
            box_CRmaterial3.SelectedIndex = .boxCRmaterial3
            ud_CRroomusage.Value = .CRusageperc
            ' The unit change handler is detached while the stored unit is selected, so this
            ' assignment does not fire box_CRunit_SelectedIndexChanged on values just converted
            ' above. It is reattached straight after.
            RemoveHandler box_CRunit.SelectedIndexChanged, AddressOf box_CRunit_SelectedIndexChanged
            box_CRunit.SelectedIndex = .boxCRunit
            AddHandler box_CRunit.SelectedIndexChanged, AddressOf box_CRunit_SelectedIndexChanged
        End With

    End Sub

    ' SALVA VALORI NEL PROGETTO
    Private Sub salvavalori()

        ' Row counter for copying the product table into the project arrays.
        Dim rowindex As Integer

        ' Writes every control back to the project, undoing the display conversions from
        ' CRassegnavalori.
        With frmMainScreen
            ' 3 -Dimensioni
            .CRlength = .gbUM(13).ReverseCustomUM(ud_CRlength.Value)
            .CRwidth = .gbUM(13).ReverseCustomUM(ud_CRwidth.Value)
            .CRheight = .gbUM(13).ReverseCustomUM(ud_CRheight.Value)
            .CRroomtemp = .gbUM(5).ReverseCustomUM(ud_CRroomtemp.Value)
            .CRroomrelhum = ud_CRroomrelhum.Value
            .CRoperhours = ud_CRoperhours.Value
            .CRsurrtemp = .gbUM(5).ReverseCustomUM(ud_CRsurrtemp.Value)
            .CRbelowtemp = .gbUM(5).ReverseCustomUM(ud_CRbelowtemp.Value)
            .boxCRventilation = box_CRventilation.SelectedIndex
            .boxCRmaterial = box_CRmaterial.SelectedIndex
            .ckCRfloorins = ck_CRfloorins.Checked
            .CRthick = .gbUM(13).ReverseCustomUM(ud_CRthick.Value)
            .CRprodtypeindex = box_CRprodtype.SelectedIndex
            .CRprodnameindex = box_CRprod.SelectedIndex
            .CRprodstock = .gbUM(11).ReverseCustomUM(ud_CRprodstock.Value)
            .CRprodreplace = .gbUM(11).ReverseCustomUM(ud_CRprodreplace.Value)
            .CRprodtemp = .gbUM(5).ReverseCustomUM(ud_CRprodtemp.Value)
            .CRcooltime = ud_CRcooltime.Value
            ' The product arrays are resized to the grid's row count, and ReDim discards their old
            ' contents. With zero rows, ReDim to -1 gives empty arrays and the loop does not run.
            .tblprodCRcount = tblproducts.RowCount
            ReDim .tblprodCRname(.tblprodCRcount - 1)
            ReDim .tblprodCRqstock(.tblprodCRcount - 1)
            ReDim .tblprodCRqreplace(.tblprodCRcount - 1)
            ReDim .tblprodCRtempin(.tblprodCRcount - 1)
            ReDim .tblprodCRcooltime(.tblprodCRcount - 1)
            For rowindex = 0 To .tblprodCRcount - 1
                ' Cells are read by the same column positions used when the rows were added.
                ' Quantity and temperature cells are converted back, while name and cooling time
                ' are stored as they are.
                .tblprodCRname(rowindex) = tblproducts.Rows(rowindex).Cells(0).Value.ToString
                .tblprodCRqstock(rowindex) = .gbUM(11).ReverseCustomUM(tblproducts.Rows(rowindex).Cells(1).Value)
                .tblprodCRqreplace(rowindex) = .gbUM(11).ReverseCustomUM(tblproducts.Rows(rowindex).Cells(2).Value)
                .tblprodCRtempin(rowindex) = .gbUM(5).ReverseCustomUM(tblproducts.Rows(rowindex).Cells(3).Value)
                .tblprodCRcooltime(rowindex) = tblproducts.Rows(rowindex).Cells(4).Value
            Next
            .CRairtemp = .gbUM(5).ReverseCustomUM(ud_CRairtemp.Value)
            .CRairrelhum = ud_CRairrelhum.Value
            ' The opening count is saved even when the openings choice is not 3.
            .CRnopenings = ud_CRnopenings.Value
            .boxCRopenings = box_CRopenings.SelectedIndex
            .CRPcoolfans = .gbUM(1).ReverseCustomUM(ud_CRPcoolfans.Value)
            .boxCRtypedef = box_CRtypedef.SelectedIndex
            .CRPdefrost = .gbUM(1).ReverseCustomUM(ud_CRPdefrost.Value)
            .CRndefrost = ud_CRndefrost.Value
            .CRdefduration = ud_CRdefduration.Value
            .ckCRlighting = ck_CRlighting.Checked
            .CRPlight = .gbUM(1).ReverseCustomUM(ud_CRPlight.Value)
            .CRhlight = ud_CRhlight.Value
            .ckCRpeople = ck_CRpeople.Checked
            .CRnpeople = ud_CRnpeople.Value
            .CRhpeople = ud_CRhpeople.Value
            .boxCRintensity = box_CRintensity.SelectedIndex
            .ckCRother = ck_CRother.Checked
            .CRPother = .gbUM(1).ReverseCustomUM(ud_CRPother.Value)
            .CRhother = ud_CRhother.Value
            ' The custom option is stored before the standard option, the reverse of the order
            ' used when loading.
            .optCRcustom = opt_CRcustom.Checked
            .optCRstandard = opt_CRstandard.Checked
            .CRthickwall = .gbUM(13).ReverseCustomUM(ud_CRthickwall.Value)
            .CRthickceil = .gbUM(13).ReverseCustomUM(ud_CRthickceil.Value)
            .CRthickfloor = .gbUM(13).ReverseCustomUM(ud_CRthickfloor.Value)
            ' The unit index is saved first, because it decides whether the conductivities below
            ' are divided by condfactor.
            .boxCRunit = box_CRunit.SelectedIndex
            If .boxCRunit = 0 Then
                .CRcondwall = ud_CRcondwall.Value
                .CRcondceil = ud_CRcondceil.Value
                .CRcondfloor = ud_CRcondfloor.Value
            Else
                ' Division by condfactor is the inverse of the multiplication applied while
                ' loading, which keeps stored conductivities in the index-0 unit.
                .CRcondwall = ud_CRcondwall.Value / condfactor
                .CRcondceil = ud_CRcondceil.Value / condfactor
                .CRcondfloor = ud_CRcondfloor.Value / condfactor
            End If
            .boxCRmaterial2 = box_CRmaterial2.SelectedIndex
            .boxCRmaterial3 = box_CRmaterial3.SelectedIndex
            .CRusageperc = ud_CRroomusage.Value
        End With

    End Sub

    ''' <summary>
    ''' Appends one layer built from the current material selection and thickness, up to
    ''' limitelayers rows.
    ''' </summary>
    Private Sub cmd_addmaterial_Click(sender As Object, e As EventArgs) Handles cmd_addmaterial.Click
        Dim rowcount As Integer

        ' The next label number comes from the row count. With two rows already present, the new
        ' row is named "Layer3".
        rowcount = tblmaterials.Rows.Count
        If rowcount < limitelayers Then
            ' The thickness goes in as shown on screen, in the current gbUM(13) unit, with no
            ' ReverseCustomUM conversion.
            tblmaterials.Rows.Add(New Object() {"Layer" + CStr(rowcount + 1), box_CRmaterial.Text, ud_CRthick.Value})
        Else
            ' At the limit no row is added and the user is only told.
            MsgBox("Warning: No more layers can be added.", MsgBoxStyle.Information)
        End If

        ' Focus goes back to the thickness box so the next layer can be typed at once.
        ud_CRthick.Focus()

    End Sub

    ''' <summary>
    ''' Removes the most recently added layer. Because only the last row is ever removed, the
    ''' remaining "LayerN" names stay numbered 1..N without gaps.
    ''' </summary>
    Private Sub cmd_delmaterial_Click(sender As Object, e As EventArgs) Handles cmd_delmaterial.Click
        Dim rowcount As Integer

        rowcount = tblmaterials.Rows.Count
        ' An empty table gives a notice instead of calling RemoveAt on a row that does not exist.
        If rowcount > 0 Then
            tblmaterials.Rows.RemoveAt(tblmaterials.Rows.Count - 1)
        Else
            MsgBox("Warning: No other layers can be deleted.", MsgBoxStyle.Information)
        End If

        ' Focus goes back to the thickness box, as after adding a layer.
        ud_CRthick.Focus()

    End Sub
End Class
