' The start of the program as a user takes it: the layout chooser, then a layout button (booster with flash gas bypass).
Module Avvio

    Function Principale() As frm_Main
        Dim chooser = WindowsApplication.My.MyProject.Forms.frm_Main_Prev
        chooser.Show()
        chooser.cmd_1MT_B.PerformClick()
        Return WindowsApplication.My.MyProject.Forms.frm_Main
    End Function

End Module
