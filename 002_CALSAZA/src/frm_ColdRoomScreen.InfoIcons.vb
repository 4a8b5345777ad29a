' Shows help text for the cold room screen when one of its info picture boxes is clicked, and
' reruns a quantity calculation when the room usage value changes. A single mouse-up handler
' serves twelve picture boxes. It identifies the clicked box, writes the matching paragraphs into
' the description label of the shared frmCRinfo form, and then shows that form. Paragraphs are
' joined with Environment.NewLine, so the breaks in the label come from the text itself. The
' value-changed handler calls calcquantity only while the CRprocedi flag is True.
Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on release of any mouse button, not only the left one, because e.Button is never
    ''' checked. Each click rewrites the label and calls Show again, so the help form reflects the
    ''' most recently clicked box.
    ''' </summary>
    Private Sub pBox_CRinfo_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pBox_CRinfostorage.MouseUp, pBox_CRinfosurrcond.MouseUp, pBox_CRinfoinsmaterial.MouseUp, _
                pBox_CRinfoopenings.MouseUp, pBox_CRinfoproduct.MouseUp, pBox_CRinfodefrost.MouseUp, _
                pBox_CRinforoomcond.MouseUp, pBox_CRinfoother.MouseUp, pBox_CRinfocoolfan.MouseUp, _
                pBox_CRinfofloorins.MouseUp, pBox_CRinfoairtemp.MouseUp, pBox_CRinfoAddDel.MouseUp
        ' Using the class name as a value gives the Visual Basic default form instance, so every
        ' click targets the same frmCRinfo window instead of opening a new one. Calling Show on a
        ' form that is already visible keeps a single window and only changes its text.
        Dim newForm As frmCRinfo = frmCRinfo

        Dim FontTitle As New Font("Arial", 12, FontStyle.Bold)
        Dim FontTitleinside As New Font("Arial", 10, FontStyle.Bold)
        Dim FontText As New Font("Arial", 10, FontStyle.Regular)

        ' Environment.NewLine is the platform line break. Two in a row produce the blank line that
        ' separates paragraphs in the label.
        Dim linefeed As String = Environment.NewLine

        ' sender.Equals is tested against each picture box in turn. Controls compare by reference
        ' here, so only the branch for the clicked box can succeed.
        If sender.Equals(pBox_CRinfostorage) Then
            ' Doubled quotes inside the literals, as in ""Product Selection"", appear as single
            ' quote characters in the displayed text.
            newForm.lbl_CRdescription.Text = _
                "Storage requirements are general guidelines and may be different according to the application, " + _
                "the specific characteristics of products and postharvest conditions." + linefeed + _
                linefeed + _
                "The maximum stock quantity is estimated according to the percentage of the room available for the " + _
                "selected product and assuming an average value of its bulk density. Rooms are usually not completely " + _
                "filled with products and spaces are required to move around the room." + linefeed + _
                "It is possible to consider this estimated value in the ""Product Selection""."

        ElseIf sender.Equals(pBox_CRinfosurrcond) Then
            newForm.lbl_CRdescription.Text = _
                "Surroundings conditions (ventilation and temperature) directly influence the heat transmission " + _
                "through the envelope of the room." + linefeed + _
                linefeed + _
                "The temperature below floor may be lower than that of the surroundings and the latter can be assumed " + _
                "to be equal to the outdoor air temperature."

        ElseIf sender.Equals(pBox_CRinfoinsmaterial) Then
            ' Each numbered option is preceded by a single line feed, so the options stack as
            ' separate lines under their heading sentence.
            newForm.lbl_CRdescription.Text = _
                "The insulating materials and their thickness strongly influence the overall heat transfer coefficient " + _
                "and the heat transmission through the envelope of the room." + linefeed + _
                linefeed + _
                "Two different type of selections are available:" + linefeed + _
                "1) ""Standard"" selection allows to choose between different insulating materials commonly used in " + _
                "standard applications. Typical values of the thermal conductivity have been assumed." + linefeed + _
                "2) ""Custom"" selection allows to set the thermal conductivity of the insulating material." + linefeed + _
                linefeed + _
                "Both selections consider a different contribution for walls, ceiling and floor and assume that " + _
                "concrete is the structural element of the room."

        ElseIf sender.Equals(pBox_CRinfoopenings) Then
            newForm.lbl_CRdescription.Text = _
                "The number of door openings affects the amount of air exchanged between the room and the outside." + _
                linefeed + _
                linefeed + _
                "Selecting the frequency (""Frequent"", ""Regular"" or ""Rare""), a simple correlation gives the " + _
                "number of daily door openings as a function of the room volume. The ""Custom"" frequency " + _
                "allows to set a different number of door openings."

        ElseIf sender.Equals(pBox_CRinfoproduct) Then
            newForm.lbl_CRdescription.Text = _
                "The products are divided into categories and can be selected from the drop-down list. " + _
                "Mean values for each category are also available." + _
                linefeed + _
                linefeed + _
                "The product replacement is considered as a continuous process. The cooling capacity demand is " + _
                "influenced by the the average daily quantity replaced, by the temperature difference of products " + _
                "and by the cooling time required to bring products to the room temperature. " + _
                linefeed + _
                linefeed + _
                "Vegetables and fruits generate heat as a consequence of the respiration process and heat generation " + _
                "increases with room temperature. The respiration contribution to the dimensioning capacity is affected " + _
                "by the quantity of product stocked in the room."

        ElseIf sender.Equals(pBox_CRinfodefrost) Then
            newForm.lbl_CRdescription.Text = _
                "Two different defrosting methods can be choosen:" + linefeed + _
                "1) ""Natural"" drefrosting requires room temperatures > 0 °C (in practice more than 3 °C). " + _
                "During the defrost period the cooling system is stopped and fans continue to operate. " + _
                "The power absorbed is that of the cooling fans." + linefeed + _
                "2) ""Electric"" defrosting is realised activating electrical resistance elements during the defrost period. " + _
                "It is possible to set the power absorbed."

        ElseIf sender.Equals(pBox_CRinforoomcond) Then
            newForm.lbl_CRdescription.Text = _
                "The operating hours of the cooling system affect the dimensioning capacity required." + linefeed + _
                "At the same time, both operating hours and temperature difference between the air inside the room and the " + _
                "refrigerant in the coil influence the humidity of the room and the duration of the defrost."

        ElseIf sender.Equals(pBox_CRinfoother) Then
            newForm.lbl_CRdescription.Text = _
                "Different heat sources, such as lights and people, may be selected as additional contributions to " + _
                "the internal heat generation." + linefeed + _
                "The heat generated from people inside the room is dependent on their grade of activity " + _
                "(""At rest"", ""Moderate work"" or ""Hard work"")." + linefeed + _
                "Other heat sources may be related, for example, to products packaging, trucks (used to transfer " + _
                "products inside the room) or other electrical equipment."

        ElseIf sender.Equals(pBox_CRinfocoolfan) Then
            newForm.lbl_CRdescription.Text = _
                "It is supposed that the cooling fans operate while the cooling system is active. " + _
                "It is possible to set the power absorbed."

        ElseIf sender.Equals(pBox_CRinfofloorins) Then
            newForm.lbl_CRdescription.Text = _
                "Glass fiber and mineral wool have no structural strength and cannot be used as floor insulation."

        ElseIf sender.Equals(pBox_CRinfoairtemp) Then
            newForm.lbl_CRdescription.Text = _
                "The outdoor air temperature is that in the proximity of the cell doors and can be assumed to be " + _
                "equal to the temperature of the surrounding environment (""Transmission"" tab)."

        ElseIf sender.Equals(pBox_CRinfoAddDel) Then
            ' This is the last branch and there is no Else. A sender matching none of the boxes
            ' leaves whatever text the label already held, and the form is still shown.
            newForm.lbl_CRdescription.Text = _
                "Add a new product according to the ""Product selection"" on the left, or delete the last product of the list." + linefeed + _
                linefeed + _
                "Possibility to add more than one product."

        End If


        ' Show is modeless, so the cold room screen stays usable while the help text is open.
        newForm.Show()

    End Sub

#Region "Per inizio ciclo"
    ''' <summary>
    ''' Raised by every change to the room usage spinner, including changes made from code, not just
    ''' user edits.
    ''' </summary>
    Private Sub ud_CRroomusage_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ud_CRroomusage.ValueChanged

        ' When CRprocedi is False the change is dropped. calcquantity is not queued and will not
        ' run later for this change.
        If CRprocedi Then calcquantity()

    End Sub
#End Region
End Class
