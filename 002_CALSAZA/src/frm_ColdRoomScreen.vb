<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that any method whose Handles clause names one of these picture boxes
    ''' receives its events, such as a Click; Friend makes them reachable from other code in the
    ''' same assembly.
    ''' </summary>
    Friend WithEvents pBox_CRinfoinsmaterial As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfoopenings As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfoproduct As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfodefrost As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinforoomcond As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfoother As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfocoolfan As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_CRroomusage_UM As System.Windows.Forms.Label
    Friend WithEvents lbl_CRroomusage As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown keeps its Value between its Minimum and Maximum, so code that reads it
    ''' always gets a Decimal already held to that range.
    ''' </summary>
    Friend WithEvents ud_CRroomusage As System.Windows.Forms.NumericUpDown
    Friend WithEvents pBox_CRinfofloorins As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfoairtemp As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_CRinfoAddDel As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_CRtentative As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new button to it moves the Handles-clause
    ''' handlers from the old button to the new one.
    ''' </summary>
    Friend WithEvents cmd_CRexport As System.Windows.Forms.Button


    ''' <summary>
    ''' Both counters start at 0.
    ''' </summary>
    Private gbIndexPage As Integer
    Private gbTotPage As Integer

End Class
