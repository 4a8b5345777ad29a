Imports System.Drawing.Printing

' The report of a check calculation, printed to the preview with the choices of frm_print.
Public Class PrintTests

    <Fact>
    Public Sub Report_FollowsThePrintChoices()
        Dim f = Principale()
        ' The report prints the results of this check calculation, so it is run first.
        f.cmd_Calc.PerformClick()

        Dim scelta = WindowsApplication.My.MyProject.Forms.frm_print
        scelta.txt_line1.Text = "Customer" : scelta.txt_line2.Text = "Project" : scelta.txt_line3.Text = "Note"
        scelta.Show()
        ' frm_print is shown before its print button is clicked, and the click is expected to copy
        ' the three text lines into the main form's CustomerLines.
        scelta.cmd_Print.PerformClick()
        Assert.Equal({"Customer", "Project", "Note"}, f.CustomerLines)

        ' Sets the three page choices on frm_print, prints through a PreviewPrintController so no
        ' printer is used, and returns how many pages the preview collected.
        Dim pagine = Function(io As Boolean, diagrammi As Boolean, tabella As Boolean) As Integer
                         With WindowsApplication.My.MyProject.Forms.frm_print
                             .ck_IO.Checked = io : .ck_Diagrams.Checked = diagrammi : .ck_tdnTable.Checked = tabella
                         End With
                         Dim anteprima As New PreviewPrintController
                         f.PrintDocument1.PrintController = anteprima
                         f.PrintDocument1.Print()
                         Return anteprima.GetPreviewPageInfo().Length
                     End Function
        ' one page each: inputs and outputs, diagrams, cycle table
        Assert.Equal(3, pagine(True, True, True))
        Assert.Equal(1, pagine(True, False, False))
        Assert.Equal(1, pagine(False, True, False))
        Assert.Equal(1, pagine(False, False, True))
        ' Two choices on give two pages: one for inputs and outputs, one for diagrams.
        Assert.Equal(2, pagine(True, True, False))
        f.Close()
    End Sub

End Class
