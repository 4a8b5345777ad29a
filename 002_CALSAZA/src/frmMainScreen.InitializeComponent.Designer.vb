Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainScreen))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mMenu = New System.Windows.Forms.MenuStrip()
        Me.mFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mLang = New System.Windows.Forms.ToolStripMenuItem()
        Me.mInternet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mInt_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mQstMark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.m_CheckUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUpdate_v1_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUpdate_v1_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUpdate_v1_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd_Exit = New System.Windows.Forms.Button()
        Me.cmd_Calc = New System.Windows.Forms.Button()
        Me.lbl_Refrigerant = New System.Windows.Forms.Label()
        Me.lbl_ReferenceT = New System.Windows.Forms.Label()
        Me.lbl_QTarget = New System.Windows.Forms.Label()
        Me.box_Refrigerant = New System.Windows.Forms.ComboBox()
        Me.box_ReferenceT = New System.Windows.Forms.ComboBox()
        Me.box_Comp_1 = New System.Windows.Forms.ComboBox()
        Me.lbl_Comp_1 = New System.Windows.Forms.Label()
        Me.ud_QTarget = New System.Windows.Forms.NumericUpDown()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Mode = New System.Windows.Forms.Label()
        Me.box_Mode = New System.Windows.Forms.ComboBox()
        Me.ck_C2 = New System.Windows.Forms.CheckBox()
        Me.cmd_info_2 = New System.Windows.Forms.Button()
        Me.ud_FS_2 = New System.Windows.Forms.NumericUpDown()
        Me.ud_VS_2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Comp_2 = New System.Windows.Forms.Label()
        Me.box_Comp_2 = New System.Windows.Forms.ComboBox()
        Me.cmd_info_1 = New System.Windows.Forms.Button()
        Me.ud_FS_1 = New System.Windows.Forms.NumericUpDown()
        Me.ud_VS_1 = New System.Windows.Forms.NumericUpDown()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmd_ColdRoom = New System.Windows.Forms.Button()
        Me.ck_automaticConn = New System.Windows.Forms.CheckBox()
        Me.box_SkTk = New System.Windows.Forms.ComboBox()
        Me.lbl_SkTk = New System.Windows.Forms.Label()
        Me.lbl_QTarget_UM = New System.Windows.Forms.Label()
        Me.lbl_powerSup = New System.Windows.Forms.Label()
        Me.box_speedDisp = New System.Windows.Forms.ComboBox()
        Me.box_pSupDisp = New System.Windows.Forms.ComboBox()
        Me.box_powerSup = New System.Windows.Forms.ComboBox()
        Me.opt_Calc_2 = New System.Windows.Forms.RadioButton()
        Me.opt_Calc_1 = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.pBox_info = New System.Windows.Forms.PictureBox()
        Me.cmd_SC_Eco = New System.Windows.Forms.Button()
        Me.lbl_SC_Eco_UM = New System.Windows.Forms.Label()
        Me.ud_SC_Eco = New System.Windows.Forms.NumericUpDown()
        Me.lbl_SC_Eco = New System.Windows.Forms.Label()
        Me.lbl_SC_UM = New System.Windows.Forms.Label()
        Me.lbl_Tc_UM = New System.Windows.Forms.Label()
        Me.lbl_pc = New System.Windows.Forms.Label()
        Me.ud_SC = New System.Windows.Forms.NumericUpDown()
        Me.box_SC = New System.Windows.Forms.ComboBox()
        Me.lbl_Tc = New System.Windows.Forms.Label()
        Me.ud_Tc = New System.Windows.Forms.NumericUpDown()
        Me.ck_SuggestGCP = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.box_conn_6 = New System.Windows.Forms.ComboBox()
        Me.box_conn_5 = New System.Windows.Forms.ComboBox()
        Me.box_conn_4 = New System.Windows.Forms.ComboBox()
        Me.box_conn_3 = New System.Windows.Forms.ComboBox()
        Me.box_conn_2 = New System.Windows.Forms.ComboBox()
        Me.box_conn_1 = New System.Windows.Forms.ComboBox()
        Me.ck_Inv_3 = New System.Windows.Forms.CheckBox()
        Me.ck_Inv_2 = New System.Windows.Forms.CheckBox()
        Me.ck_Inv_1 = New System.Windows.Forms.CheckBox()
        Me.ck_C1 = New System.Windows.Forms.CheckBox()
        Me.ud_Ratio_6 = New System.Windows.Forms.NumericUpDown()
        Me.ud_Ratio_5 = New System.Windows.Forms.NumericUpDown()
        Me.ud_Ratio_4 = New System.Windows.Forms.NumericUpDown()
        Me.ud_Ratio_3 = New System.Windows.Forms.NumericUpDown()
        Me.ud_Ratio_2 = New System.Windows.Forms.NumericUpDown()
        Me.ud_Ratio_1 = New System.Windows.Forms.NumericUpDown()
        Me.box_Eco_6 = New System.Windows.Forms.ComboBox()
        Me.box_Step_6 = New System.Windows.Forms.ComboBox()
        Me.cmd_info_6 = New System.Windows.Forms.Button()
        Me.ck_C6 = New System.Windows.Forms.CheckBox()
        Me.lbl_Comp_6 = New System.Windows.Forms.Label()
        Me.ud_VS_6 = New System.Windows.Forms.NumericUpDown()
        Me.ud_FS_6 = New System.Windows.Forms.NumericUpDown()
        Me.ud_F_6 = New System.Windows.Forms.NumericUpDown()
        Me.box_Eco_5 = New System.Windows.Forms.ComboBox()
        Me.box_Step_5 = New System.Windows.Forms.ComboBox()
        Me.cmd_info_5 = New System.Windows.Forms.Button()
        Me.ck_C5 = New System.Windows.Forms.CheckBox()
        Me.lbl_Comp_5 = New System.Windows.Forms.Label()
        Me.ud_VS_5 = New System.Windows.Forms.NumericUpDown()
        Me.ud_FS_5 = New System.Windows.Forms.NumericUpDown()
        Me.ud_F_5 = New System.Windows.Forms.NumericUpDown()
        Me.box_Eco_4 = New System.Windows.Forms.ComboBox()
        Me.box_Step_4 = New System.Windows.Forms.ComboBox()
        Me.cmd_info_4 = New System.Windows.Forms.Button()
        Me.ck_C4 = New System.Windows.Forms.CheckBox()
        Me.lbl_Comp_4 = New System.Windows.Forms.Label()
        Me.ud_VS_4 = New System.Windows.Forms.NumericUpDown()
        Me.ud_FS_4 = New System.Windows.Forms.NumericUpDown()
        Me.ud_F_4 = New System.Windows.Forms.NumericUpDown()
        Me.box_Eco_3 = New System.Windows.Forms.ComboBox()
        Me.box_Step_3 = New System.Windows.Forms.ComboBox()
        Me.cmd_info_3 = New System.Windows.Forms.Button()
        Me.ck_C3 = New System.Windows.Forms.CheckBox()
        Me.lbl_Comp_3 = New System.Windows.Forms.Label()
        Me.ud_VS_3 = New System.Windows.Forms.NumericUpDown()
        Me.ud_FS_3 = New System.Windows.Forms.NumericUpDown()
        Me.ud_F_3 = New System.Windows.Forms.NumericUpDown()
        Me.box_Eco_2 = New System.Windows.Forms.ComboBox()
        Me.box_Eco_1 = New System.Windows.Forms.ComboBox()
        Me.box_Step_2 = New System.Windows.Forms.ComboBox()
        Me.box_Step_1 = New System.Windows.Forms.ComboBox()
        Me.ud_F_2 = New System.Windows.Forms.NumericUpDown()
        Me.box_Comp_6 = New System.Windows.Forms.ComboBox()
        Me.box_Comp_5 = New System.Windows.Forms.ComboBox()
        Me.box_Comp_4 = New System.Windows.Forms.ComboBox()
        Me.box_Comp_3 = New System.Windows.Forms.ComboBox()
        Me.box_fanSpeed = New System.Windows.Forms.ComboBox()
        Me.ud_F_1 = New System.Windows.Forms.NumericUpDown()
        Me.ck_Inv_6 = New System.Windows.Forms.CheckBox()
        Me.ck_Inv_5 = New System.Windows.Forms.CheckBox()
        Me.ck_Inv_4 = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.box_Family = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lbl_conn = New System.Windows.Forms.Label()
        Me.lbl_Ratio = New System.Windows.Forms.Label()
        Me.lbl_Eco = New System.Windows.Forms.Label()
        Me.lbl_Step = New System.Windows.Forms.Label()
        Me.lbl_FS = New System.Windows.Forms.Label()
        Me.lbl_CName = New System.Windows.Forms.Label()
        Me.lbl_F = New System.Windows.Forms.Label()
        Me.lbl_VS = New System.Windows.Forms.Label()
        Me.lbl_fanSpeed = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lbl_EvOH_UM = New System.Windows.Forms.Label()
        Me.lbl_OH_UM = New System.Windows.Forms.Label()
        Me.lbl_Te_UM = New System.Windows.Forms.Label()
        Me.box_EvOH = New System.Windows.Forms.ComboBox()
        Me.ud_EvOH = New System.Windows.Forms.NumericUpDown()
        Me.ud_OH = New System.Windows.Forms.NumericUpDown()
        Me.box_OH = New System.Windows.Forms.ComboBox()
        Me.lbl_Te = New System.Windows.Forms.Label()
        Me.ud_Te = New System.Windows.Forms.NumericUpDown()
        Me.cmd_avanti = New System.Windows.Forms.Button()
        Me.cmd_meno = New System.Windows.Forms.Button()
        Me.tblPerformance = New System.Windows.Forms.DataGridView()
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.cmd_info = New System.Windows.Forms.Button()
        Me.pBox_AppEnvelope = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lbl_maxTdis_UM = New System.Windows.Forms.Label()
        Me.lbl_OilSep = New System.Windows.Forms.Label()
        Me.cmd_OilCooler = New System.Windows.Forms.Button()
        Me.cmd_OilSep = New System.Windows.Forms.Button()
        Me.lbl_maxDisch = New System.Windows.Forms.Label()
        Me.ud_maxTdis = New System.Windows.Forms.NumericUpDown()
        Me.box_AdditionalOilCooler = New System.Windows.Forms.ComboBox()
        Me.lbl_AdditionalOilCooling = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.pBox_Erp = New System.Windows.Forms.PictureBox()
        Me.lbl_cert_3 = New System.Windows.Forms.Label()
        Me.lbl_cert_2 = New System.Windows.Forms.Label()
        Me.lbl_cert_1 = New System.Windows.Forms.Label()
        Me.pbox_certification_3 = New System.Windows.Forms.PictureBox()
        Me.pbox_certification_2 = New System.Windows.Forms.PictureBox()
        Me.lbl_cert_title = New System.Windows.Forms.Label()
        Me.pbox_certification_1 = New System.Windows.Forms.PictureBox()
        Me.lbl_SC_ref = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_OH_ref = New System.Windows.Forms.Label()
        Me.lbl_Title_ref = New System.Windows.Forms.Label()
        Me.cmd_Print = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.cmd_Export = New System.Windows.Forms.Button()
        Me.lbl_note = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl_form_title = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lbl_Ta = New System.Windows.Forms.Label()
        Me.lbl_Ta_UM = New System.Windows.Forms.Label()
        Me.ud_Ta = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Unit = New System.Windows.Forms.Label()
        Me.box_Unit = New System.Windows.Forms.ComboBox()
        Me.box_FamilyUnits = New System.Windows.Forms.ComboBox()
        Me.lbl_FamilyUnits = New System.Windows.Forms.Label()
        Me.lbl_note_RSH = New System.Windows.Forms.Label()
        Me.tblSelection = New System.Windows.Forms.DataGridView()
        Me.lbl_SEPR = New System.Windows.Forms.Label()
        Me.cmd_PrintAllEcoDesignDec = New System.Windows.Forms.Button()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.lbl_outProd = New System.Windows.Forms.Label()
        Me.lbl_note_TminOil = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.ck_FormerTypes = New System.Windows.Forms.CheckBox()
        Me.tabPI_Env = New System.Windows.Forms.TabControl()
        Me.tabEnvelope = New System.Windows.Forms.TabPage()
        Me.tabPI = New System.Windows.Forms.TabPage()
        Me.pBox_PI = New System.Windows.Forms.PictureBox()
        Me.mMenu.SuspendLayout()
        CType(Me.ud_QTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ud_FS_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_VS_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_FS_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_VS_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.pBox_info, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_SC_Eco, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_SC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Tc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ud_Ratio_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Ratio_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Ratio_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Ratio_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Ratio_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Ratio_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_VS_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_FS_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_F_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_VS_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_FS_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_F_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_VS_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_FS_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_F_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_VS_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_FS_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_F_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_F_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_F_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.ud_EvOH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_OH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_Te, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblPerformance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_AppEnvelope, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.ud_maxTdis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.pBox_Erp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_certification_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_certification_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_certification_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.ud_Ta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.tabPI_Env.SuspendLayout()
        Me.tabEnvelope.SuspendLayout()
        Me.tabPI.SuspendLayout()
        CType(Me.pBox_PI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mMenu
        '
        Me.mMenu.BackColor = System.Drawing.Color.SteelBlue
        Me.mMenu.Dock = System.Windows.Forms.DockStyle.None
        Me.mMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFile, Me.mOption, Me.mInternet, Me.mQstMark})
        Me.mMenu.Location = New System.Drawing.Point(0, 0)
        Me.mMenu.Name = "mMenu"
        Me.mMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.mMenu.Size = New System.Drawing.Size(190, 24)
        Me.mMenu.TabIndex = 40
        Me.mMenu.Text = "MenuStrip1"
        '
        'mFile
        '
        Me.mFile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mOpen, Me.mSave, Me.mExport, Me.mPrint, Me.mExit})
        Me.mFile.Name = "mFile"
        Me.mFile.Size = New System.Drawing.Size(37, 20)
        Me.mFile.Text = "File"
        '
        'mOpen
        '
        Me.mOpen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mOpen.Name = "mOpen"
        Me.mOpen.Size = New System.Drawing.Size(107, 22)
        Me.mOpen.Text = "Open"
        '
        'mSave
        '
        Me.mSave.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mSave.Name = "mSave"
        Me.mSave.Size = New System.Drawing.Size(107, 22)
        Me.mSave.Text = "Save"
        '
        'mExport
        '
        Me.mExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mExport.Name = "mExport"
        Me.mExport.Size = New System.Drawing.Size(107, 22)
        Me.mExport.Text = "Export"
        '
        'mPrint
        '
        Me.mPrint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mPrint.Name = "mPrint"
        Me.mPrint.Size = New System.Drawing.Size(107, 22)
        Me.mPrint.Text = "Print"
        '
        'mExit
        '
        Me.mExit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mExit.Name = "mExit"
        Me.mExit.Size = New System.Drawing.Size(107, 22)
        Me.mExit.Text = "Exit"
        '
        'mOption
        '
        Me.mOption.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mUnits, Me.mLang})
        Me.mOption.Name = "mOption"
        Me.mOption.Size = New System.Drawing.Size(61, 20)
        Me.mOption.Text = "Options"
        '
        'mUnits
        '
        Me.mUnits.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mUnits.Name = "mUnits"
        Me.mUnits.Size = New System.Drawing.Size(170, 22)
        Me.mUnits.Text = "Dimensional Units"
        '
        'mLang
        '
        Me.mLang.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mLang.Name = "mLang"
        Me.mLang.Size = New System.Drawing.Size(170, 22)
        Me.mLang.Text = "Language"
        '
        'mInternet
        '
        Me.mInternet.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mInternet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mInternet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mInt_1})
        Me.mInternet.Name = "mInternet"
        Me.mInternet.Size = New System.Drawing.Size(60, 20)
        Me.mInternet.Text = "Internet"
        '
        'mInt_1
        '
        Me.mInt_1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mInt_1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mInt_1.Name = "mInt_1"
        Me.mInt_1.Size = New System.Drawing.Size(167, 22)
        Me.mInt_1.Text = "Welrevio Web Site"
        '
        'mQstMark
        '
        Me.mQstMark.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mQstMark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mQstMark.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mHelp, Me.mInfo, Me.m_CheckUpdate, Me.mUpdate})
        Me.mQstMark.Name = "mQstMark"
        Me.mQstMark.Size = New System.Drawing.Size(24, 20)
        Me.mQstMark.Text = "?"
        '
        'mHelp
        '
        Me.mHelp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mHelp.Name = "mHelp"
        Me.mHelp.Size = New System.Drawing.Size(148, 22)
        Me.mHelp.Text = "Help"
        '
        'mInfo
        '
        Me.mInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mInfo.Name = "mInfo"
        Me.mInfo.Size = New System.Drawing.Size(148, 22)
        Me.mInfo.Text = "Info"
        '
        'm_CheckUpdate
        '
        Me.m_CheckUpdate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.m_CheckUpdate.Name = "m_CheckUpdate"
        Me.m_CheckUpdate.Size = New System.Drawing.Size(148, 22)
        Me.m_CheckUpdate.Text = "Check Update"
        '
        'mUpdate
        '
        Me.mUpdate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mUpdate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mUpdate_v1_13, Me.mUpdate_v1_14, Me.mUpdate_v1_15})
        Me.mUpdate.Name = "mUpdate"
        Me.mUpdate.Size = New System.Drawing.Size(148, 22)
        Me.mUpdate.Text = "Changelog"
        '
        'mUpdate_v1_13
        '
        Me.mUpdate_v1_13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mUpdate_v1_13.Name = "mUpdate_v1_13"
        Me.mUpdate_v1_13.Size = New System.Drawing.Size(101, 22)
        Me.mUpdate_v1_13.Text = "v1.25"
        '
        'mUpdate_v1_14
        '
        Me.mUpdate_v1_14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mUpdate_v1_14.Name = "mUpdate_v1_14"
        Me.mUpdate_v1_14.Size = New System.Drawing.Size(101, 22)
        Me.mUpdate_v1_14.Text = "v1.24"
        '
        'mUpdate_v1_15
        '
        Me.mUpdate_v1_15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mUpdate_v1_15.Name = "mUpdate_v1_15"
        Me.mUpdate_v1_15.Size = New System.Drawing.Size(101, 22)
        Me.mUpdate_v1_15.Text = "v1.23"
        '
        'cmd_Exit
        '
        Me.cmd_Exit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Exit.BackColor = System.Drawing.Color.Brown
        Me.cmd_Exit.FlatAppearance.BorderColor = System.Drawing.Color.Brown
        Me.cmd_Exit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Brown
        Me.cmd_Exit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Exit.Location = New System.Drawing.Point(1183, 679)
        Me.cmd_Exit.Name = "cmd_Exit"
        Me.cmd_Exit.Size = New System.Drawing.Size(100, 27)
        Me.cmd_Exit.TabIndex = 47
        Me.cmd_Exit.TabStop = False
        Me.cmd_Exit.Text = "Exit"
        Me.cmd_Exit.UseVisualStyleBackColor = False
        '
        'cmd_Calc
        '
        Me.cmd_Calc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Calc.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Calc.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Calc.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Calc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Calc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Calc.Location = New System.Drawing.Point(1078, 679)
        Me.cmd_Calc.Name = "cmd_Calc"
        Me.cmd_Calc.Size = New System.Drawing.Size(100, 27)
        Me.cmd_Calc.TabIndex = 48
        Me.cmd_Calc.TabStop = False
        Me.cmd_Calc.Text = "Start"
        Me.cmd_Calc.UseVisualStyleBackColor = False
        '
        'lbl_Refrigerant
        '
        Me.lbl_Refrigerant.AutoSize = True
        Me.lbl_Refrigerant.Location = New System.Drawing.Point(6, 37)
        Me.lbl_Refrigerant.Name = "lbl_Refrigerant"
        Me.lbl_Refrigerant.Size = New System.Drawing.Size(62, 13)
        Me.lbl_Refrigerant.TabIndex = 49
        Me.lbl_Refrigerant.Text = "Refrigerant:"
        '
        'lbl_ReferenceT
        '
        Me.lbl_ReferenceT.AutoSize = True
        Me.lbl_ReferenceT.Location = New System.Drawing.Point(6, 64)
        Me.lbl_ReferenceT.Name = "lbl_ReferenceT"
        Me.lbl_ReferenceT.Size = New System.Drawing.Size(119, 13)
        Me.lbl_ReferenceT.TabIndex = 50
        Me.lbl_ReferenceT.Text = "Reference temperature:"
        '
        'lbl_QTarget
        '
        Me.lbl_QTarget.AutoSize = True
        Me.lbl_QTarget.Location = New System.Drawing.Point(6, 64)
        Me.lbl_QTarget.Name = "lbl_QTarget"
        Me.lbl_QTarget.Size = New System.Drawing.Size(114, 13)
        Me.lbl_QTarget.TabIndex = 51
        Me.lbl_QTarget.Text = "Refrigerating Capacity:"
        Me.lbl_QTarget.Visible = False
        '
        'box_Refrigerant
        '
        Me.box_Refrigerant.BackColor = System.Drawing.SystemColors.Window
        Me.box_Refrigerant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Refrigerant.FormattingEnabled = True
        Me.box_Refrigerant.Location = New System.Drawing.Point(193, 34)
        Me.box_Refrigerant.Name = "box_Refrigerant"
        Me.box_Refrigerant.Size = New System.Drawing.Size(192, 21)
        Me.box_Refrigerant.TabIndex = 2
        '
        'box_ReferenceT
        '
        Me.box_ReferenceT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_ReferenceT.FormattingEnabled = True
        Me.box_ReferenceT.Items.AddRange(New Object() {"dew point temperature", "mean temperature"})
        Me.box_ReferenceT.Location = New System.Drawing.Point(193, 61)
        Me.box_ReferenceT.Name = "box_ReferenceT"
        Me.box_ReferenceT.Size = New System.Drawing.Size(192, 21)
        Me.box_ReferenceT.TabIndex = 3
        '
        'box_Comp_1
        '
        Me.box_Comp_1.DropDownHeight = 315
        Me.box_Comp_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Comp_1.FormattingEnabled = True
        Me.box_Comp_1.IntegralHeight = False
        Me.box_Comp_1.Location = New System.Drawing.Point(38, 0)
        Me.box_Comp_1.Name = "box_Comp_1"
        Me.box_Comp_1.Size = New System.Drawing.Size(143, 21)
        Me.box_Comp_1.TabIndex = 13
        '
        'lbl_Comp_1
        '
        Me.lbl_Comp_1.AutoSize = True
        Me.lbl_Comp_1.Location = New System.Drawing.Point(1, 2)
        Me.lbl_Comp_1.Name = "lbl_Comp_1"
        Me.lbl_Comp_1.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Comp_1.TabIndex = 55
        Me.lbl_Comp_1.Text = "(#1):"
        '
        'ud_QTarget
        '
        Me.ud_QTarget.DecimalPlaces = 3
        Me.ud_QTarget.Location = New System.Drawing.Point(141, 64)
        Me.ud_QTarget.Maximum = New Decimal(New Integer() {-727379968, 232, 0, 0})
        Me.ud_QTarget.Name = "ud_QTarget"
        Me.ud_QTarget.Size = New System.Drawing.Size(112, 20)
        Me.ud_QTarget.TabIndex = 57
        Me.ud_QTarget.TabStop = False
        Me.ud_QTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_QTarget.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lbl_Mode)
        Me.Panel1.Controls.Add(Me.lbl_Refrigerant)
        Me.Panel1.Controls.Add(Me.box_Refrigerant)
        Me.Panel1.Controls.Add(Me.box_ReferenceT)
        Me.Panel1.Controls.Add(Me.lbl_ReferenceT)
        Me.Panel1.Controls.Add(Me.box_Mode)
        Me.Panel1.Location = New System.Drawing.Point(12, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 90)
        Me.Panel1.TabIndex = 80
        '
        'lbl_Mode
        '
        Me.lbl_Mode.AutoSize = True
        Me.lbl_Mode.Location = New System.Drawing.Point(6, 10)
        Me.lbl_Mode.Name = "lbl_Mode"
        Me.lbl_Mode.Size = New System.Drawing.Size(37, 13)
        Me.lbl_Mode.TabIndex = 54
        Me.lbl_Mode.Text = "Mode:"
        '
        'box_Mode
        '
        Me.box_Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Mode.DropDownWidth = 192
        Me.box_Mode.FormattingEnabled = True
        Me.box_Mode.Items.AddRange(New Object() {"Refrigeration / Air Cond.", "Heat pump"})
        Me.box_Mode.Location = New System.Drawing.Point(193, 7)
        Me.box_Mode.Name = "box_Mode"
        Me.box_Mode.Size = New System.Drawing.Size(192, 21)
        Me.box_Mode.TabIndex = 1
        '
        'ck_C2
        '
        Me.ck_C2.AutoSize = True
        Me.ck_C2.Location = New System.Drawing.Point(42, 31)
        Me.ck_C2.Name = "ck_C2"
        Me.ck_C2.Size = New System.Drawing.Size(15, 14)
        Me.ck_C2.TabIndex = 58
        Me.ck_C2.UseVisualStyleBackColor = True
        '
        'cmd_info_2
        '
        Me.cmd_info_2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info_2.ForeColor = System.Drawing.Color.Black
        Me.cmd_info_2.Location = New System.Drawing.Point(191, 27)
        Me.cmd_info_2.Name = "cmd_info_2"
        Me.cmd_info_2.Size = New System.Drawing.Size(42, 21)
        Me.cmd_info_2.TabIndex = 69
        Me.cmd_info_2.TabStop = False
        Me.cmd_info_2.Text = "info"
        Me.cmd_info_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info_2.UseVisualStyleBackColor = False
        Me.cmd_info_2.Visible = False
        '
        'ud_FS_2
        '
        Me.ud_FS_2.Location = New System.Drawing.Point(238, 27)
        Me.ud_FS_2.Name = "ud_FS_2"
        Me.ud_FS_2.Size = New System.Drawing.Size(59, 20)
        Me.ud_FS_2.TabIndex = 21
        Me.ud_FS_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_FS_2, "Number of compressors that work at fixed speed")
        Me.ud_FS_2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_FS_2.Visible = False
        '
        'ud_VS_2
        '
        Me.ud_VS_2.Location = New System.Drawing.Point(414, 27)
        Me.ud_VS_2.Name = "ud_VS_2"
        Me.ud_VS_2.Size = New System.Drawing.Size(75, 20)
        Me.ud_VS_2.TabIndex = 23
        Me.ud_VS_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_VS_2, "Number of compressors that work with inverter")
        Me.ud_VS_2.Visible = False
        '
        'lbl_Comp_2
        '
        Me.lbl_Comp_2.AutoSize = True
        Me.lbl_Comp_2.Location = New System.Drawing.Point(1, 29)
        Me.lbl_Comp_2.Name = "lbl_Comp_2"
        Me.lbl_Comp_2.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Comp_2.TabIndex = 65
        Me.lbl_Comp_2.Text = "(#2):"
        '
        'box_Comp_2
        '
        Me.box_Comp_2.DropDownHeight = 315
        Me.box_Comp_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Comp_2.FormattingEnabled = True
        Me.box_Comp_2.IntegralHeight = False
        Me.box_Comp_2.Location = New System.Drawing.Point(38, 27)
        Me.box_Comp_2.Name = "box_Comp_2"
        Me.box_Comp_2.Size = New System.Drawing.Size(143, 21)
        Me.box_Comp_2.TabIndex = 20
        Me.box_Comp_2.Visible = False
        '
        'cmd_info_1
        '
        Me.cmd_info_1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info_1.ForeColor = System.Drawing.Color.Black
        Me.cmd_info_1.Location = New System.Drawing.Point(191, 0)
        Me.cmd_info_1.Name = "cmd_info_1"
        Me.cmd_info_1.Size = New System.Drawing.Size(42, 21)
        Me.cmd_info_1.TabIndex = 64
        Me.cmd_info_1.TabStop = False
        Me.cmd_info_1.Text = "info"
        Me.cmd_info_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info_1.UseVisualStyleBackColor = False
        '
        'ud_FS_1
        '
        Me.ud_FS_1.Location = New System.Drawing.Point(238, 0)
        Me.ud_FS_1.Name = "ud_FS_1"
        Me.ud_FS_1.Size = New System.Drawing.Size(59, 20)
        Me.ud_FS_1.TabIndex = 14
        Me.ud_FS_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_FS_1, "Number of compressors that work at fixed speed")
        Me.ud_FS_1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ud_VS_1
        '
        Me.ud_VS_1.Location = New System.Drawing.Point(414, 0)
        Me.ud_VS_1.Name = "ud_VS_1"
        Me.ud_VS_1.Size = New System.Drawing.Size(75, 20)
        Me.ud_VS_1.TabIndex = 16
        Me.ud_VS_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_VS_1, "Number of compressors that work with inverter")
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.cmd_ColdRoom)
        Me.Panel4.Controls.Add(Me.ck_automaticConn)
        Me.Panel4.Controls.Add(Me.box_SkTk)
        Me.Panel4.Controls.Add(Me.lbl_SkTk)
        Me.Panel4.Controls.Add(Me.lbl_QTarget_UM)
        Me.Panel4.Controls.Add(Me.lbl_QTarget)
        Me.Panel4.Controls.Add(Me.lbl_powerSup)
        Me.Panel4.Controls.Add(Me.ud_QTarget)
        Me.Panel4.Controls.Add(Me.box_speedDisp)
        Me.Panel4.Controls.Add(Me.box_pSupDisp)
        Me.Panel4.Controls.Add(Me.box_powerSup)
        Me.Panel4.Location = New System.Drawing.Point(440, 28)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(422, 90)
        Me.Panel4.TabIndex = 81
        '
        'cmd_ColdRoom
        '
        Me.cmd_ColdRoom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_ColdRoom.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_ColdRoom.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_ColdRoom.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_ColdRoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_ColdRoom.ForeColor = System.Drawing.Color.Black
        Me.cmd_ColdRoom.Location = New System.Drawing.Point(293, 63)
        Me.cmd_ColdRoom.Name = "cmd_ColdRoom"
        Me.cmd_ColdRoom.Size = New System.Drawing.Size(124, 21)
        Me.cmd_ColdRoom.TabIndex = 93
        Me.cmd_ColdRoom.TabStop = False
        Me.cmd_ColdRoom.Text = "Cold Room Calculation"
        Me.cmd_ColdRoom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_ColdRoom.UseVisualStyleBackColor = False
        Me.cmd_ColdRoom.Visible = False
        '
        'ck_automaticConn
        '
        Me.ck_automaticConn.Checked = True
        Me.ck_automaticConn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_automaticConn.Location = New System.Drawing.Point(267, 3)
        Me.ck_automaticConn.Name = "ck_automaticConn"
        Me.ck_automaticConn.Size = New System.Drawing.Size(150, 30)
        Me.ck_automaticConn.TabIndex = 92
        Me.ck_automaticConn.Text = "Automatic connection selection"
        Me.ck_automaticConn.UseVisualStyleBackColor = True
        '
        'box_SkTk
        '
        Me.box_SkTk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_SkTk.FormattingEnabled = True
        Me.box_SkTk.Items.AddRange(New Object() {"Subcritical", "Transcritical"})
        Me.box_SkTk.Location = New System.Drawing.Point(140, 37)
        Me.box_SkTk.Name = "box_SkTk"
        Me.box_SkTk.Size = New System.Drawing.Size(113, 21)
        Me.box_SkTk.TabIndex = 54
        Me.box_SkTk.TabStop = False
        '
        'lbl_SkTk
        '
        Me.lbl_SkTk.AutoSize = True
        Me.lbl_SkTk.Location = New System.Drawing.Point(6, 37)
        Me.lbl_SkTk.Name = "lbl_SkTk"
        Me.lbl_SkTk.Size = New System.Drawing.Size(85, 13)
        Me.lbl_SkTk.TabIndex = 53
        Me.lbl_SkTk.Text = "Operating mode:"
        '
        'lbl_QTarget_UM
        '
        Me.lbl_QTarget_UM.AutoSize = True
        Me.lbl_QTarget_UM.Location = New System.Drawing.Point(253, 66)
        Me.lbl_QTarget_UM.Name = "lbl_QTarget_UM"
        Me.lbl_QTarget_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_QTarget_UM.TabIndex = 89
        Me.lbl_QTarget_UM.Text = "°C"
        Me.lbl_QTarget_UM.Visible = False
        '
        'lbl_powerSup
        '
        Me.lbl_powerSup.AutoSize = True
        Me.lbl_powerSup.Location = New System.Drawing.Point(6, 10)
        Me.lbl_powerSup.Name = "lbl_powerSup"
        Me.lbl_powerSup.Size = New System.Drawing.Size(75, 13)
        Me.lbl_powerSup.TabIndex = 49
        Me.lbl_powerSup.Text = "Power Supply:"
        '
        'box_speedDisp
        '
        Me.box_speedDisp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_speedDisp.FormattingEnabled = True
        Me.box_speedDisp.Location = New System.Drawing.Point(140, 7)
        Me.box_speedDisp.Name = "box_speedDisp"
        Me.box_speedDisp.Size = New System.Drawing.Size(113, 21)
        Me.box_speedDisp.TabIndex = 91
        Me.box_speedDisp.Visible = False
        '
        'box_pSupDisp
        '
        Me.box_pSupDisp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_pSupDisp.FormattingEnabled = True
        Me.box_pSupDisp.Location = New System.Drawing.Point(140, 7)
        Me.box_pSupDisp.Name = "box_pSupDisp"
        Me.box_pSupDisp.Size = New System.Drawing.Size(113, 21)
        Me.box_pSupDisp.TabIndex = 90
        '
        'box_powerSup
        '
        Me.box_powerSup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_powerSup.FormattingEnabled = True
        Me.box_powerSup.Location = New System.Drawing.Point(140, 7)
        Me.box_powerSup.Name = "box_powerSup"
        Me.box_powerSup.Size = New System.Drawing.Size(113, 21)
        Me.box_powerSup.TabIndex = 4
        '
        'opt_Calc_2
        '
        Me.opt_Calc_2.AutoSize = True
        Me.opt_Calc_2.BackColor = System.Drawing.Color.SteelBlue
        Me.opt_Calc_2.ForeColor = System.Drawing.Color.White
        Me.opt_Calc_2.Location = New System.Drawing.Point(1147, 3)
        Me.opt_Calc_2.Name = "opt_Calc_2"
        Me.opt_Calc_2.Size = New System.Drawing.Size(124, 17)
        Me.opt_Calc_2.TabIndex = 75
        Me.opt_Calc_2.Text = "Selection Calculation"
        Me.ToolTip1.SetToolTip(Me.opt_Calc_2, "Selection Calculation, based on nominal frequency" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.opt_Calc_2.UseVisualStyleBackColor = False
        '
        'opt_Calc_1
        '
        Me.opt_Calc_1.AutoSize = True
        Me.opt_Calc_1.BackColor = System.Drawing.Color.SteelBlue
        Me.opt_Calc_1.Checked = True
        Me.opt_Calc_1.ForeColor = System.Drawing.Color.White
        Me.opt_Calc_1.Location = New System.Drawing.Point(1033, 3)
        Me.opt_Calc_1.Name = "opt_Calc_1"
        Me.opt_Calc_1.Size = New System.Drawing.Size(111, 17)
        Me.opt_Calc_1.TabIndex = 74
        Me.opt_Calc_1.TabStop = True
        Me.opt_Calc_1.Text = "Check Calculation"
        Me.ToolTip1.SetToolTip(Me.opt_Calc_1, "Check Calculation")
        Me.opt_Calc_1.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.pBox_info)
        Me.Panel5.Controls.Add(Me.cmd_SC_Eco)
        Me.Panel5.Controls.Add(Me.lbl_SC_Eco_UM)
        Me.Panel5.Controls.Add(Me.ud_SC_Eco)
        Me.Panel5.Controls.Add(Me.lbl_SC_Eco)
        Me.Panel5.Controls.Add(Me.lbl_SC_UM)
        Me.Panel5.Controls.Add(Me.lbl_Tc_UM)
        Me.Panel5.Controls.Add(Me.lbl_pc)
        Me.Panel5.Controls.Add(Me.ud_SC)
        Me.Panel5.Controls.Add(Me.box_SC)
        Me.Panel5.Controls.Add(Me.lbl_Tc)
        Me.Panel5.Controls.Add(Me.ud_Tc)
        Me.Panel5.Controls.Add(Me.ck_SuggestGCP)
        Me.Panel5.Location = New System.Drawing.Point(440, 124)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(422, 91)
        Me.Panel5.TabIndex = 83
        '
        'pBox_info
        '
        Me.pBox_info.InitialImage = Nothing
        Me.pBox_info.Location = New System.Drawing.Point(388, 61)
        Me.pBox_info.Name = "pBox_info"
        Me.pBox_info.Size = New System.Drawing.Size(22, 22)
        Me.pBox_info.TabIndex = 82
        Me.pBox_info.TabStop = False
        Me.pBox_info.Visible = False
        '
        'cmd_SC_Eco
        '
        Me.cmd_SC_Eco.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_SC_Eco.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_SC_Eco.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_SC_Eco.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_SC_Eco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_SC_Eco.ForeColor = System.Drawing.Color.Black
        Me.cmd_SC_Eco.Location = New System.Drawing.Point(211, 61)
        Me.cmd_SC_Eco.Name = "cmd_SC_Eco"
        Me.cmd_SC_Eco.Size = New System.Drawing.Size(39, 22)
        Me.cmd_SC_Eco.TabIndex = 81
        Me.cmd_SC_Eco.Text = "Auto"
        Me.cmd_SC_Eco.UseVisualStyleBackColor = False
        Me.cmd_SC_Eco.Visible = False
        '
        'lbl_SC_Eco_UM
        '
        Me.lbl_SC_Eco_UM.AutoSize = True
        Me.lbl_SC_Eco_UM.Location = New System.Drawing.Point(368, 65)
        Me.lbl_SC_Eco_UM.Name = "lbl_SC_Eco_UM"
        Me.lbl_SC_Eco_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_SC_Eco_UM.TabIndex = 80
        Me.lbl_SC_Eco_UM.Text = "°C"
        Me.lbl_SC_Eco_UM.Visible = False
        '
        'ud_SC_Eco
        '
        Me.ud_SC_Eco.DecimalPlaces = 1
        Me.ud_SC_Eco.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ud_SC_Eco.Location = New System.Drawing.Point(256, 61)
        Me.ud_SC_Eco.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.ud_SC_Eco.Name = "ud_SC_Eco"
        Me.ud_SC_Eco.Size = New System.Drawing.Size(112, 20)
        Me.ud_SC_Eco.TabIndex = 79
        Me.ud_SC_Eco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_SC_Eco.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_SC_Eco.Visible = False
        '
        'lbl_SC_Eco
        '
        Me.lbl_SC_Eco.AutoSize = True
        Me.lbl_SC_Eco.Location = New System.Drawing.Point(6, 65)
        Me.lbl_SC_Eco.Name = "lbl_SC_Eco"
        Me.lbl_SC_Eco.Size = New System.Drawing.Size(85, 13)
        Me.lbl_SC_Eco.TabIndex = 78
        Me.lbl_SC_Eco.Text = "Subcooling Eco:"
        Me.lbl_SC_Eco.Visible = False
        '
        'lbl_SC_UM
        '
        Me.lbl_SC_UM.AutoSize = True
        Me.lbl_SC_UM.Location = New System.Drawing.Point(368, 37)
        Me.lbl_SC_UM.Name = "lbl_SC_UM"
        Me.lbl_SC_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_SC_UM.TabIndex = 77
        Me.lbl_SC_UM.Text = "°C"
        '
        'lbl_Tc_UM
        '
        Me.lbl_Tc_UM.AutoSize = True
        Me.lbl_Tc_UM.Location = New System.Drawing.Point(368, 10)
        Me.lbl_Tc_UM.Name = "lbl_Tc_UM"
        Me.lbl_Tc_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_Tc_UM.TabIndex = 76
        Me.lbl_Tc_UM.Text = "°C"
        '
        'lbl_pc
        '
        Me.lbl_pc.AutoSize = True
        Me.lbl_pc.Location = New System.Drawing.Point(6, 39)
        Me.lbl_pc.Name = "lbl_pc"
        Me.lbl_pc.Size = New System.Drawing.Size(104, 13)
        Me.lbl_pc.TabIndex = 75
        Me.lbl_pc.Text = "Gas cooler pressure:"
        '
        'ud_SC
        '
        Me.ud_SC.DecimalPlaces = 1
        Me.ud_SC.Location = New System.Drawing.Point(256, 35)
        Me.ud_SC.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_SC.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.ud_SC.Name = "ud_SC"
        Me.ud_SC.Size = New System.Drawing.Size(112, 20)
        Me.ud_SC.TabIndex = 10
        Me.ud_SC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'box_SC
        '
        Me.box_SC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_SC.FormattingEnabled = True
        Me.box_SC.Items.AddRange(New Object() {"Subcooling", "Liquid.Temp"})
        Me.box_SC.Location = New System.Drawing.Point(7, 35)
        Me.box_SC.Name = "box_SC"
        Me.box_SC.Size = New System.Drawing.Size(173, 21)
        Me.box_SC.TabIndex = 9
        '
        'lbl_Tc
        '
        Me.lbl_Tc.AutoSize = True
        Me.lbl_Tc.Location = New System.Drawing.Point(6, 10)
        Me.lbl_Tc.Name = "lbl_Tc"
        Me.lbl_Tc.Size = New System.Drawing.Size(153, 13)
        Me.lbl_Tc.TabIndex = 51
        Me.lbl_Tc.Text = "Condensing temp. (Dew Point):"
        '
        'ud_Tc
        '
        Me.ud_Tc.DecimalPlaces = 1
        Me.ud_Tc.Location = New System.Drawing.Point(256, 8)
        Me.ud_Tc.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_Tc.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.ud_Tc.Name = "ud_Tc"
        Me.ud_Tc.Size = New System.Drawing.Size(112, 20)
        Me.ud_Tc.TabIndex = 6
        Me.ud_Tc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ck_SuggestGCP
        '
        Me.ck_SuggestGCP.AutoSize = True
        Me.ck_SuggestGCP.Location = New System.Drawing.Point(243, 63)
        Me.ck_SuggestGCP.Name = "ck_SuggestGCP"
        Me.ck_SuggestGCP.Size = New System.Drawing.Size(160, 17)
        Me.ck_SuggestGCP.TabIndex = 83
        Me.ck_SuggestGCP.Text = "Suggest gas cooler pressure"
        Me.ck_SuggestGCP.UseVisualStyleBackColor = True
        Me.ck_SuggestGCP.Visible = False
        '
        'Panel2
        '
        Me.Panel2.AutoScrollMargin = New System.Drawing.Size(0, 6)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.box_conn_6)
        Me.Panel2.Controls.Add(Me.box_conn_5)
        Me.Panel2.Controls.Add(Me.box_conn_4)
        Me.Panel2.Controls.Add(Me.box_conn_3)
        Me.Panel2.Controls.Add(Me.box_conn_2)
        Me.Panel2.Controls.Add(Me.box_conn_1)
        Me.Panel2.Controls.Add(Me.ck_Inv_3)
        Me.Panel2.Controls.Add(Me.ck_Inv_2)
        Me.Panel2.Controls.Add(Me.ck_Inv_1)
        Me.Panel2.Controls.Add(Me.ck_C1)
        Me.Panel2.Controls.Add(Me.ud_Ratio_6)
        Me.Panel2.Controls.Add(Me.ud_Ratio_5)
        Me.Panel2.Controls.Add(Me.ud_Ratio_4)
        Me.Panel2.Controls.Add(Me.ud_Ratio_3)
        Me.Panel2.Controls.Add(Me.ud_Ratio_2)
        Me.Panel2.Controls.Add(Me.ud_Ratio_1)
        Me.Panel2.Controls.Add(Me.box_Eco_6)
        Me.Panel2.Controls.Add(Me.box_Step_6)
        Me.Panel2.Controls.Add(Me.cmd_info_6)
        Me.Panel2.Controls.Add(Me.ck_C6)
        Me.Panel2.Controls.Add(Me.lbl_Comp_6)
        Me.Panel2.Controls.Add(Me.ud_VS_6)
        Me.Panel2.Controls.Add(Me.ud_FS_6)
        Me.Panel2.Controls.Add(Me.ud_F_6)
        Me.Panel2.Controls.Add(Me.box_Eco_5)
        Me.Panel2.Controls.Add(Me.box_Step_5)
        Me.Panel2.Controls.Add(Me.cmd_info_5)
        Me.Panel2.Controls.Add(Me.ck_C5)
        Me.Panel2.Controls.Add(Me.lbl_Comp_5)
        Me.Panel2.Controls.Add(Me.ud_VS_5)
        Me.Panel2.Controls.Add(Me.ud_FS_5)
        Me.Panel2.Controls.Add(Me.ud_F_5)
        Me.Panel2.Controls.Add(Me.box_Eco_4)
        Me.Panel2.Controls.Add(Me.box_Step_4)
        Me.Panel2.Controls.Add(Me.cmd_info_4)
        Me.Panel2.Controls.Add(Me.ck_C4)
        Me.Panel2.Controls.Add(Me.lbl_Comp_4)
        Me.Panel2.Controls.Add(Me.ud_VS_4)
        Me.Panel2.Controls.Add(Me.ud_FS_4)
        Me.Panel2.Controls.Add(Me.ud_F_4)
        Me.Panel2.Controls.Add(Me.box_Eco_3)
        Me.Panel2.Controls.Add(Me.box_Step_3)
        Me.Panel2.Controls.Add(Me.cmd_info_3)
        Me.Panel2.Controls.Add(Me.ck_C3)
        Me.Panel2.Controls.Add(Me.lbl_Comp_3)
        Me.Panel2.Controls.Add(Me.ud_VS_3)
        Me.Panel2.Controls.Add(Me.ud_FS_3)
        Me.Panel2.Controls.Add(Me.ud_F_3)
        Me.Panel2.Controls.Add(Me.box_Comp_1)
        Me.Panel2.Controls.Add(Me.cmd_info_1)
        Me.Panel2.Controls.Add(Me.box_Eco_2)
        Me.Panel2.Controls.Add(Me.ud_FS_1)
        Me.Panel2.Controls.Add(Me.box_Eco_1)
        Me.Panel2.Controls.Add(Me.box_Step_2)
        Me.Panel2.Controls.Add(Me.box_Step_1)
        Me.Panel2.Controls.Add(Me.cmd_info_2)
        Me.Panel2.Controls.Add(Me.ck_C2)
        Me.Panel2.Controls.Add(Me.lbl_Comp_2)
        Me.Panel2.Controls.Add(Me.lbl_Comp_1)
        Me.Panel2.Controls.Add(Me.ud_VS_2)
        Me.Panel2.Controls.Add(Me.ud_FS_2)
        Me.Panel2.Controls.Add(Me.ud_F_2)
        Me.Panel2.Controls.Add(Me.box_Comp_6)
        Me.Panel2.Controls.Add(Me.box_Comp_5)
        Me.Panel2.Controls.Add(Me.box_Comp_4)
        Me.Panel2.Controls.Add(Me.box_Comp_3)
        Me.Panel2.Controls.Add(Me.box_Comp_2)
        Me.Panel2.Controls.Add(Me.ud_VS_1)
        Me.Panel2.Controls.Add(Me.box_fanSpeed)
        Me.Panel2.Controls.Add(Me.ud_F_1)
        Me.Panel2.Location = New System.Drawing.Point(3, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(844, 47)
        Me.Panel2.TabIndex = 85
        '
        'box_conn_6
        '
        Me.box_conn_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_conn_6.Enabled = False
        Me.box_conn_6.FormattingEnabled = True
        Me.box_conn_6.Location = New System.Drawing.Point(661, 135)
        Me.box_conn_6.Name = "box_conn_6"
        Me.box_conn_6.Size = New System.Drawing.Size(99, 21)
        Me.box_conn_6.TabIndex = 137
        Me.box_conn_6.Visible = False
        '
        'box_conn_5
        '
        Me.box_conn_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_conn_5.Enabled = False
        Me.box_conn_5.FormattingEnabled = True
        Me.box_conn_5.Location = New System.Drawing.Point(661, 108)
        Me.box_conn_5.Name = "box_conn_5"
        Me.box_conn_5.Size = New System.Drawing.Size(99, 21)
        Me.box_conn_5.TabIndex = 136
        Me.box_conn_5.Visible = False
        '
        'box_conn_4
        '
        Me.box_conn_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_conn_4.Enabled = False
        Me.box_conn_4.FormattingEnabled = True
        Me.box_conn_4.Location = New System.Drawing.Point(661, 81)
        Me.box_conn_4.Name = "box_conn_4"
        Me.box_conn_4.Size = New System.Drawing.Size(99, 21)
        Me.box_conn_4.TabIndex = 135
        Me.box_conn_4.Visible = False
        '
        'box_conn_3
        '
        Me.box_conn_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_conn_3.Enabled = False
        Me.box_conn_3.FormattingEnabled = True
        Me.box_conn_3.Location = New System.Drawing.Point(661, 54)
        Me.box_conn_3.Name = "box_conn_3"
        Me.box_conn_3.Size = New System.Drawing.Size(99, 21)
        Me.box_conn_3.TabIndex = 134
        Me.box_conn_3.Visible = False
        '
        'box_conn_2
        '
        Me.box_conn_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_conn_2.Enabled = False
        Me.box_conn_2.FormattingEnabled = True
        Me.box_conn_2.Location = New System.Drawing.Point(661, 27)
        Me.box_conn_2.Name = "box_conn_2"
        Me.box_conn_2.Size = New System.Drawing.Size(99, 21)
        Me.box_conn_2.TabIndex = 133
        Me.box_conn_2.Visible = False
        '
        'box_conn_1
        '
        Me.box_conn_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_conn_1.Enabled = False
        Me.box_conn_1.FormattingEnabled = True
        Me.box_conn_1.Location = New System.Drawing.Point(661, 0)
        Me.box_conn_1.Name = "box_conn_1"
        Me.box_conn_1.Size = New System.Drawing.Size(99, 21)
        Me.box_conn_1.TabIndex = 132
        '
        'ck_Inv_3
        '
        Me.ck_Inv_3.AutoSize = True
        Me.ck_Inv_3.Location = New System.Drawing.Point(820, 56)
        Me.ck_Inv_3.Name = "ck_Inv_3"
        Me.ck_Inv_3.Size = New System.Drawing.Size(84, 17)
        Me.ck_Inv_3.TabIndex = 131
        Me.ck_Inv_3.Text = "with Inverter"
        Me.ck_Inv_3.UseVisualStyleBackColor = True
        Me.ck_Inv_3.Visible = False
        '
        'ck_Inv_2
        '
        Me.ck_Inv_2.AutoSize = True
        Me.ck_Inv_2.Location = New System.Drawing.Point(823, 30)
        Me.ck_Inv_2.Name = "ck_Inv_2"
        Me.ck_Inv_2.Size = New System.Drawing.Size(84, 17)
        Me.ck_Inv_2.TabIndex = 130
        Me.ck_Inv_2.Text = "with Inverter"
        Me.ck_Inv_2.UseVisualStyleBackColor = True
        Me.ck_Inv_2.Visible = False
        '
        'ck_Inv_1
        '
        Me.ck_Inv_1.AutoSize = True
        Me.ck_Inv_1.Location = New System.Drawing.Point(73, 28)
        Me.ck_Inv_1.Name = "ck_Inv_1"
        Me.ck_Inv_1.Size = New System.Drawing.Size(84, 17)
        Me.ck_Inv_1.TabIndex = 129
        Me.ck_Inv_1.Text = "with Inverter"
        Me.ck_Inv_1.UseVisualStyleBackColor = True
        Me.ck_Inv_1.Visible = False
        '
        'ck_C1
        '
        Me.ck_C1.AutoSize = True
        Me.ck_C1.Location = New System.Drawing.Point(42, 4)
        Me.ck_C1.Name = "ck_C1"
        Me.ck_C1.Size = New System.Drawing.Size(15, 14)
        Me.ck_C1.TabIndex = 128
        Me.ck_C1.UseVisualStyleBackColor = True
        Me.ck_C1.Visible = False
        '
        'ud_Ratio_6
        '
        Me.ud_Ratio_6.DecimalPlaces = 2
        Me.ud_Ratio_6.Location = New System.Drawing.Point(765, 135)
        Me.ud_Ratio_6.Name = "ud_Ratio_6"
        Me.ud_Ratio_6.Size = New System.Drawing.Size(53, 20)
        Me.ud_Ratio_6.TabIndex = 54
        Me.ud_Ratio_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ratio_6.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_Ratio_6.Visible = False
        '
        'ud_Ratio_5
        '
        Me.ud_Ratio_5.DecimalPlaces = 2
        Me.ud_Ratio_5.Location = New System.Drawing.Point(765, 108)
        Me.ud_Ratio_5.Name = "ud_Ratio_5"
        Me.ud_Ratio_5.Size = New System.Drawing.Size(53, 20)
        Me.ud_Ratio_5.TabIndex = 47
        Me.ud_Ratio_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ratio_5.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_Ratio_5.Visible = False
        '
        'ud_Ratio_4
        '
        Me.ud_Ratio_4.DecimalPlaces = 2
        Me.ud_Ratio_4.Location = New System.Drawing.Point(765, 81)
        Me.ud_Ratio_4.Name = "ud_Ratio_4"
        Me.ud_Ratio_4.Size = New System.Drawing.Size(53, 20)
        Me.ud_Ratio_4.TabIndex = 40
        Me.ud_Ratio_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ratio_4.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_Ratio_4.Visible = False
        '
        'ud_Ratio_3
        '
        Me.ud_Ratio_3.DecimalPlaces = 2
        Me.ud_Ratio_3.Location = New System.Drawing.Point(765, 54)
        Me.ud_Ratio_3.Name = "ud_Ratio_3"
        Me.ud_Ratio_3.Size = New System.Drawing.Size(53, 20)
        Me.ud_Ratio_3.TabIndex = 33
        Me.ud_Ratio_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ratio_3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_Ratio_3.Visible = False
        '
        'ud_Ratio_2
        '
        Me.ud_Ratio_2.DecimalPlaces = 2
        Me.ud_Ratio_2.Location = New System.Drawing.Point(766, 26)
        Me.ud_Ratio_2.Name = "ud_Ratio_2"
        Me.ud_Ratio_2.Size = New System.Drawing.Size(53, 20)
        Me.ud_Ratio_2.TabIndex = 26
        Me.ud_Ratio_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ratio_2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_Ratio_2.Visible = False
        '
        'ud_Ratio_1
        '
        Me.ud_Ratio_1.DecimalPlaces = 2
        Me.ud_Ratio_1.Location = New System.Drawing.Point(766, 0)
        Me.ud_Ratio_1.Name = "ud_Ratio_1"
        Me.ud_Ratio_1.Size = New System.Drawing.Size(53, 20)
        Me.ud_Ratio_1.TabIndex = 19
        Me.ud_Ratio_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ratio_1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_Ratio_1.Visible = False
        '
        'box_Eco_6
        '
        Me.box_Eco_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Eco_6.FormattingEnabled = True
        Me.box_Eco_6.Items.AddRange(New Object() {"none", "Economiser"})
        Me.box_Eco_6.Location = New System.Drawing.Point(555, 135)
        Me.box_Eco_6.Name = "box_Eco_6"
        Me.box_Eco_6.Size = New System.Drawing.Size(100, 21)
        Me.box_Eco_6.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.box_Eco_6, "Liquid system ")
        Me.box_Eco_6.Visible = False
        '
        'box_Step_6
        '
        Me.box_Step_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Step_6.FormatString = "N0"
        Me.box_Step_6.FormattingEnabled = True
        Me.box_Step_6.Location = New System.Drawing.Point(303, 135)
        Me.box_Step_6.Name = "box_Step_6"
        Me.box_Step_6.Size = New System.Drawing.Size(105, 21)
        Me.box_Step_6.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.box_Step_6, "Capacity step (only for fixed speed compressors)")
        Me.box_Step_6.Visible = False
        '
        'cmd_info_6
        '
        Me.cmd_info_6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info_6.ForeColor = System.Drawing.Color.Black
        Me.cmd_info_6.Location = New System.Drawing.Point(191, 135)
        Me.cmd_info_6.Name = "cmd_info_6"
        Me.cmd_info_6.Size = New System.Drawing.Size(42, 21)
        Me.cmd_info_6.TabIndex = 117
        Me.cmd_info_6.TabStop = False
        Me.cmd_info_6.Text = "info"
        Me.cmd_info_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info_6.UseVisualStyleBackColor = False
        Me.cmd_info_6.Visible = False
        '
        'ck_C6
        '
        Me.ck_C6.AutoSize = True
        Me.ck_C6.Location = New System.Drawing.Point(42, 139)
        Me.ck_C6.Name = "ck_C6"
        Me.ck_C6.Size = New System.Drawing.Size(15, 14)
        Me.ck_C6.TabIndex = 113
        Me.ck_C6.UseVisualStyleBackColor = True
        '
        'lbl_Comp_6
        '
        Me.lbl_Comp_6.AutoSize = True
        Me.lbl_Comp_6.Location = New System.Drawing.Point(1, 137)
        Me.lbl_Comp_6.Name = "lbl_Comp_6"
        Me.lbl_Comp_6.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Comp_6.TabIndex = 114
        Me.lbl_Comp_6.Text = "(#6):"
        '
        'ud_VS_6
        '
        Me.ud_VS_6.Location = New System.Drawing.Point(414, 135)
        Me.ud_VS_6.Name = "ud_VS_6"
        Me.ud_VS_6.Size = New System.Drawing.Size(75, 20)
        Me.ud_VS_6.TabIndex = 51
        Me.ud_VS_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_VS_6, "Number of compressors that work with inverter")
        Me.ud_VS_6.Visible = False
        '
        'ud_FS_6
        '
        Me.ud_FS_6.Location = New System.Drawing.Point(238, 135)
        Me.ud_FS_6.Name = "ud_FS_6"
        Me.ud_FS_6.Size = New System.Drawing.Size(59, 20)
        Me.ud_FS_6.TabIndex = 49
        Me.ud_FS_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_FS_6, "Number of compressors that work at fixed speed")
        Me.ud_FS_6.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_FS_6.Visible = False
        '
        'ud_F_6
        '
        Me.ud_F_6.Location = New System.Drawing.Point(496, 135)
        Me.ud_F_6.Name = "ud_F_6"
        Me.ud_F_6.Size = New System.Drawing.Size(53, 20)
        Me.ud_F_6.TabIndex = 52
        Me.ud_F_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_F_6.Visible = False
        '
        'box_Eco_5
        '
        Me.box_Eco_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Eco_5.FormattingEnabled = True
        Me.box_Eco_5.Items.AddRange(New Object() {"none", "Economiser"})
        Me.box_Eco_5.Location = New System.Drawing.Point(555, 108)
        Me.box_Eco_5.Name = "box_Eco_5"
        Me.box_Eco_5.Size = New System.Drawing.Size(100, 21)
        Me.box_Eco_5.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.box_Eco_5, "Liquid system ")
        Me.box_Eco_5.Visible = False
        '
        'box_Step_5
        '
        Me.box_Step_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Step_5.FormatString = "N0"
        Me.box_Step_5.FormattingEnabled = True
        Me.box_Step_5.Location = New System.Drawing.Point(303, 108)
        Me.box_Step_5.Name = "box_Step_5"
        Me.box_Step_5.Size = New System.Drawing.Size(105, 21)
        Me.box_Step_5.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.box_Step_5, "Capacity step (only for fixed speed compressors)")
        Me.box_Step_5.Visible = False
        '
        'cmd_info_5
        '
        Me.cmd_info_5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info_5.ForeColor = System.Drawing.Color.Black
        Me.cmd_info_5.Location = New System.Drawing.Point(191, 108)
        Me.cmd_info_5.Name = "cmd_info_5"
        Me.cmd_info_5.Size = New System.Drawing.Size(42, 21)
        Me.cmd_info_5.TabIndex = 108
        Me.cmd_info_5.TabStop = False
        Me.cmd_info_5.Text = "info"
        Me.cmd_info_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info_5.UseVisualStyleBackColor = False
        Me.cmd_info_5.Visible = False
        '
        'ck_C5
        '
        Me.ck_C5.AutoSize = True
        Me.ck_C5.Location = New System.Drawing.Point(42, 112)
        Me.ck_C5.Name = "ck_C5"
        Me.ck_C5.Size = New System.Drawing.Size(15, 14)
        Me.ck_C5.TabIndex = 104
        Me.ck_C5.UseVisualStyleBackColor = True
        '
        'lbl_Comp_5
        '
        Me.lbl_Comp_5.AutoSize = True
        Me.lbl_Comp_5.Location = New System.Drawing.Point(1, 110)
        Me.lbl_Comp_5.Name = "lbl_Comp_5"
        Me.lbl_Comp_5.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Comp_5.TabIndex = 105
        Me.lbl_Comp_5.Text = "(#5):"
        '
        'ud_VS_5
        '
        Me.ud_VS_5.Location = New System.Drawing.Point(414, 108)
        Me.ud_VS_5.Name = "ud_VS_5"
        Me.ud_VS_5.Size = New System.Drawing.Size(75, 20)
        Me.ud_VS_5.TabIndex = 44
        Me.ud_VS_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_VS_5, "Number of compressors that work with inverter")
        Me.ud_VS_5.Visible = False
        '
        'ud_FS_5
        '
        Me.ud_FS_5.Location = New System.Drawing.Point(238, 108)
        Me.ud_FS_5.Name = "ud_FS_5"
        Me.ud_FS_5.Size = New System.Drawing.Size(59, 20)
        Me.ud_FS_5.TabIndex = 42
        Me.ud_FS_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_FS_5, "Number of compressors that work at fixed speed")
        Me.ud_FS_5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_FS_5.Visible = False
        '
        'ud_F_5
        '
        Me.ud_F_5.Location = New System.Drawing.Point(496, 108)
        Me.ud_F_5.Name = "ud_F_5"
        Me.ud_F_5.Size = New System.Drawing.Size(53, 20)
        Me.ud_F_5.TabIndex = 45
        Me.ud_F_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_F_5.Visible = False
        '
        'box_Eco_4
        '
        Me.box_Eco_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Eco_4.FormattingEnabled = True
        Me.box_Eco_4.Items.AddRange(New Object() {"none", "Economiser"})
        Me.box_Eco_4.Location = New System.Drawing.Point(555, 81)
        Me.box_Eco_4.Name = "box_Eco_4"
        Me.box_Eco_4.Size = New System.Drawing.Size(100, 21)
        Me.box_Eco_4.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.box_Eco_4, "Liquid system ")
        Me.box_Eco_4.Visible = False
        '
        'box_Step_4
        '
        Me.box_Step_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Step_4.FormatString = "N0"
        Me.box_Step_4.FormattingEnabled = True
        Me.box_Step_4.Location = New System.Drawing.Point(303, 81)
        Me.box_Step_4.Name = "box_Step_4"
        Me.box_Step_4.Size = New System.Drawing.Size(105, 21)
        Me.box_Step_4.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.box_Step_4, "Capacity step (only for fixed speed compressors)")
        Me.box_Step_4.Visible = False
        '
        'cmd_info_4
        '
        Me.cmd_info_4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info_4.ForeColor = System.Drawing.Color.Black
        Me.cmd_info_4.Location = New System.Drawing.Point(191, 81)
        Me.cmd_info_4.Name = "cmd_info_4"
        Me.cmd_info_4.Size = New System.Drawing.Size(42, 21)
        Me.cmd_info_4.TabIndex = 99
        Me.cmd_info_4.TabStop = False
        Me.cmd_info_4.Text = "info"
        Me.cmd_info_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info_4.UseVisualStyleBackColor = False
        Me.cmd_info_4.Visible = False
        '
        'ck_C4
        '
        Me.ck_C4.AutoSize = True
        Me.ck_C4.Location = New System.Drawing.Point(42, 85)
        Me.ck_C4.Name = "ck_C4"
        Me.ck_C4.Size = New System.Drawing.Size(15, 14)
        Me.ck_C4.TabIndex = 95
        Me.ck_C4.UseVisualStyleBackColor = True
        '
        'lbl_Comp_4
        '
        Me.lbl_Comp_4.AutoSize = True
        Me.lbl_Comp_4.Location = New System.Drawing.Point(1, 83)
        Me.lbl_Comp_4.Name = "lbl_Comp_4"
        Me.lbl_Comp_4.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Comp_4.TabIndex = 96
        Me.lbl_Comp_4.Text = "(#4):"
        '
        'ud_VS_4
        '
        Me.ud_VS_4.Location = New System.Drawing.Point(414, 81)
        Me.ud_VS_4.Name = "ud_VS_4"
        Me.ud_VS_4.Size = New System.Drawing.Size(75, 20)
        Me.ud_VS_4.TabIndex = 37
        Me.ud_VS_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_VS_4, "Number of compressors that work with inverter")
        Me.ud_VS_4.Visible = False
        '
        'ud_FS_4
        '
        Me.ud_FS_4.Location = New System.Drawing.Point(238, 81)
        Me.ud_FS_4.Name = "ud_FS_4"
        Me.ud_FS_4.Size = New System.Drawing.Size(59, 20)
        Me.ud_FS_4.TabIndex = 35
        Me.ud_FS_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_FS_4, "Number of compressors that work at fixed speed")
        Me.ud_FS_4.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_FS_4.Visible = False
        '
        'ud_F_4
        '
        Me.ud_F_4.Location = New System.Drawing.Point(496, 81)
        Me.ud_F_4.Name = "ud_F_4"
        Me.ud_F_4.Size = New System.Drawing.Size(53, 20)
        Me.ud_F_4.TabIndex = 38
        Me.ud_F_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_F_4.Visible = False
        '
        'box_Eco_3
        '
        Me.box_Eco_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Eco_3.FormattingEnabled = True
        Me.box_Eco_3.Items.AddRange(New Object() {"none", "Economiser"})
        Me.box_Eco_3.Location = New System.Drawing.Point(555, 54)
        Me.box_Eco_3.Name = "box_Eco_3"
        Me.box_Eco_3.Size = New System.Drawing.Size(100, 21)
        Me.box_Eco_3.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.box_Eco_3, "Liquid system ")
        Me.box_Eco_3.Visible = False
        '
        'box_Step_3
        '
        Me.box_Step_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Step_3.DropDownWidth = 95
        Me.box_Step_3.FormatString = "N0"
        Me.box_Step_3.FormattingEnabled = True
        Me.box_Step_3.Location = New System.Drawing.Point(303, 54)
        Me.box_Step_3.Name = "box_Step_3"
        Me.box_Step_3.Size = New System.Drawing.Size(105, 21)
        Me.box_Step_3.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.box_Step_3, "Capacity step (only for fixed speed compressors)")
        Me.box_Step_3.Visible = False
        '
        'cmd_info_3
        '
        Me.cmd_info_3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info_3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info_3.ForeColor = System.Drawing.Color.Black
        Me.cmd_info_3.Location = New System.Drawing.Point(191, 54)
        Me.cmd_info_3.Name = "cmd_info_3"
        Me.cmd_info_3.Size = New System.Drawing.Size(42, 21)
        Me.cmd_info_3.TabIndex = 90
        Me.cmd_info_3.TabStop = False
        Me.cmd_info_3.Text = "info"
        Me.cmd_info_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info_3.UseVisualStyleBackColor = False
        Me.cmd_info_3.Visible = False
        '
        'ck_C3
        '
        Me.ck_C3.AutoSize = True
        Me.ck_C3.Location = New System.Drawing.Point(42, 58)
        Me.ck_C3.Name = "ck_C3"
        Me.ck_C3.Size = New System.Drawing.Size(15, 14)
        Me.ck_C3.TabIndex = 86
        Me.ck_C3.UseVisualStyleBackColor = True
        '
        'lbl_Comp_3
        '
        Me.lbl_Comp_3.AutoSize = True
        Me.lbl_Comp_3.Location = New System.Drawing.Point(1, 56)
        Me.lbl_Comp_3.Name = "lbl_Comp_3"
        Me.lbl_Comp_3.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Comp_3.TabIndex = 87
        Me.lbl_Comp_3.Text = "(#3):"
        '
        'ud_VS_3
        '
        Me.ud_VS_3.Location = New System.Drawing.Point(414, 54)
        Me.ud_VS_3.Name = "ud_VS_3"
        Me.ud_VS_3.Size = New System.Drawing.Size(75, 20)
        Me.ud_VS_3.TabIndex = 30
        Me.ud_VS_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_VS_3, "Number of compressors that work with inverter")
        Me.ud_VS_3.Visible = False
        '
        'ud_FS_3
        '
        Me.ud_FS_3.Location = New System.Drawing.Point(238, 54)
        Me.ud_FS_3.Name = "ud_FS_3"
        Me.ud_FS_3.Size = New System.Drawing.Size(59, 20)
        Me.ud_FS_3.TabIndex = 28
        Me.ud_FS_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_FS_3, "Number of compressors that work at fixed speed")
        Me.ud_FS_3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_FS_3.Visible = False
        '
        'ud_F_3
        '
        Me.ud_F_3.Location = New System.Drawing.Point(496, 54)
        Me.ud_F_3.Name = "ud_F_3"
        Me.ud_F_3.Size = New System.Drawing.Size(53, 20)
        Me.ud_F_3.TabIndex = 31
        Me.ud_F_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_F_3.Visible = False
        '
        'box_Eco_2
        '
        Me.box_Eco_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Eco_2.FormattingEnabled = True
        Me.box_Eco_2.Items.AddRange(New Object() {"none", "Economiser"})
        Me.box_Eco_2.Location = New System.Drawing.Point(555, 27)
        Me.box_Eco_2.Name = "box_Eco_2"
        Me.box_Eco_2.Size = New System.Drawing.Size(100, 21)
        Me.box_Eco_2.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.box_Eco_2, "Liquid system ")
        Me.box_Eco_2.Visible = False
        '
        'box_Eco_1
        '
        Me.box_Eco_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Eco_1.FormattingEnabled = True
        Me.box_Eco_1.Items.AddRange(New Object() {"none", "Economiser"})
        Me.box_Eco_1.Location = New System.Drawing.Point(555, 0)
        Me.box_Eco_1.Name = "box_Eco_1"
        Me.box_Eco_1.Size = New System.Drawing.Size(100, 21)
        Me.box_Eco_1.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.box_Eco_1, "Liquid system " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(for both Fixed and Variable speed compressors)")
        '
        'box_Step_2
        '
        Me.box_Step_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Step_2.FormatString = "N0"
        Me.box_Step_2.FormattingEnabled = True
        Me.box_Step_2.Location = New System.Drawing.Point(303, 27)
        Me.box_Step_2.Name = "box_Step_2"
        Me.box_Step_2.Size = New System.Drawing.Size(105, 21)
        Me.box_Step_2.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.box_Step_2, "Capacity step (only for fixed speed compressors)")
        Me.box_Step_2.Visible = False
        '
        'box_Step_1
        '
        Me.box_Step_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Step_1.FormatString = "N0"
        Me.box_Step_1.FormattingEnabled = True
        Me.box_Step_1.Location = New System.Drawing.Point(303, 0)
        Me.box_Step_1.Name = "box_Step_1"
        Me.box_Step_1.Size = New System.Drawing.Size(105, 21)
        Me.box_Step_1.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.box_Step_1, "Capacity step (only for fixed speed compressors)")
        '
        'ud_F_2
        '
        Me.ud_F_2.Location = New System.Drawing.Point(496, 27)
        Me.ud_F_2.Name = "ud_F_2"
        Me.ud_F_2.Size = New System.Drawing.Size(53, 20)
        Me.ud_F_2.TabIndex = 24
        Me.ud_F_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_F_2.Visible = False
        '
        'box_Comp_6
        '
        Me.box_Comp_6.DropDownHeight = 315
        Me.box_Comp_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Comp_6.FormattingEnabled = True
        Me.box_Comp_6.IntegralHeight = False
        Me.box_Comp_6.Location = New System.Drawing.Point(38, 135)
        Me.box_Comp_6.Name = "box_Comp_6"
        Me.box_Comp_6.Size = New System.Drawing.Size(143, 21)
        Me.box_Comp_6.TabIndex = 48
        Me.box_Comp_6.Visible = False
        '
        'box_Comp_5
        '
        Me.box_Comp_5.DropDownHeight = 315
        Me.box_Comp_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Comp_5.FormattingEnabled = True
        Me.box_Comp_5.IntegralHeight = False
        Me.box_Comp_5.Location = New System.Drawing.Point(38, 108)
        Me.box_Comp_5.Name = "box_Comp_5"
        Me.box_Comp_5.Size = New System.Drawing.Size(143, 21)
        Me.box_Comp_5.TabIndex = 41
        Me.box_Comp_5.Visible = False
        '
        'box_Comp_4
        '
        Me.box_Comp_4.DropDownHeight = 315
        Me.box_Comp_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Comp_4.FormattingEnabled = True
        Me.box_Comp_4.IntegralHeight = False
        Me.box_Comp_4.Location = New System.Drawing.Point(38, 81)
        Me.box_Comp_4.Name = "box_Comp_4"
        Me.box_Comp_4.Size = New System.Drawing.Size(143, 21)
        Me.box_Comp_4.TabIndex = 34
        Me.box_Comp_4.Visible = False
        '
        'box_Comp_3
        '
        Me.box_Comp_3.DropDownHeight = 315
        Me.box_Comp_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Comp_3.FormattingEnabled = True
        Me.box_Comp_3.IntegralHeight = False
        Me.box_Comp_3.Location = New System.Drawing.Point(38, 54)
        Me.box_Comp_3.Name = "box_Comp_3"
        Me.box_Comp_3.Size = New System.Drawing.Size(143, 21)
        Me.box_Comp_3.TabIndex = 27
        Me.box_Comp_3.Visible = False
        '
        'box_fanSpeed
        '
        Me.box_fanSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_fanSpeed.Enabled = False
        Me.box_fanSpeed.FormattingEnabled = True
        Me.box_fanSpeed.Location = New System.Drawing.Point(411, 0)
        Me.box_fanSpeed.Name = "box_fanSpeed"
        Me.box_fanSpeed.Size = New System.Drawing.Size(82, 21)
        Me.box_fanSpeed.TabIndex = 91
        Me.box_fanSpeed.Visible = False
        '
        'ud_F_1
        '
        Me.ud_F_1.Location = New System.Drawing.Point(496, 0)
        Me.ud_F_1.Name = "ud_F_1"
        Me.ud_F_1.Size = New System.Drawing.Size(53, 20)
        Me.ud_F_1.TabIndex = 17
        Me.ud_F_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ck_Inv_6
        '
        Me.ck_Inv_6.AutoSize = True
        Me.ck_Inv_6.Location = New System.Drawing.Point(834, 395)
        Me.ck_Inv_6.Name = "ck_Inv_6"
        Me.ck_Inv_6.Size = New System.Drawing.Size(84, 17)
        Me.ck_Inv_6.TabIndex = 134
        Me.ck_Inv_6.Text = "with Inverter"
        Me.ck_Inv_6.UseVisualStyleBackColor = True
        Me.ck_Inv_6.Visible = False
        '
        'ck_Inv_5
        '
        Me.ck_Inv_5.AutoSize = True
        Me.ck_Inv_5.Location = New System.Drawing.Point(835, 370)
        Me.ck_Inv_5.Name = "ck_Inv_5"
        Me.ck_Inv_5.Size = New System.Drawing.Size(84, 17)
        Me.ck_Inv_5.TabIndex = 133
        Me.ck_Inv_5.Text = "with Inverter"
        Me.ck_Inv_5.UseVisualStyleBackColor = True
        Me.ck_Inv_5.Visible = False
        '
        'ck_Inv_4
        '
        Me.ck_Inv_4.AutoSize = True
        Me.ck_Inv_4.Location = New System.Drawing.Point(835, 341)
        Me.ck_Inv_4.Name = "ck_Inv_4"
        Me.ck_Inv_4.Size = New System.Drawing.Size(84, 17)
        Me.ck_Inv_4.TabIndex = 132
        Me.ck_Inv_4.Text = "with Inverter"
        Me.ck_Inv_4.UseVisualStyleBackColor = True
        Me.ck_Inv_4.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.Color.SteelBlue
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(12, 679)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(422, 27)
        Me.lblInfo.TabIndex = 79
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'box_Family
        '
        Me.box_Family.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Family.FormattingEnabled = True
        Me.box_Family.Location = New System.Drawing.Point(868, 27)
        Me.box_Family.Name = "box_Family"
        Me.box_Family.Size = New System.Drawing.Size(416, 21)
        Me.box_Family.TabIndex = 54
        Me.box_Family.TabStop = False
        Me.ToolTip1.SetToolTip(Me.box_Family, "Compressor Family Selection")
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.lbl_conn)
        Me.Panel7.Controls.Add(Me.lbl_Ratio)
        Me.Panel7.Controls.Add(Me.Panel2)
        Me.Panel7.Controls.Add(Me.lbl_Eco)
        Me.Panel7.Controls.Add(Me.lbl_Step)
        Me.Panel7.Controls.Add(Me.lbl_FS)
        Me.Panel7.Controls.Add(Me.lbl_CName)
        Me.Panel7.Controls.Add(Me.lbl_F)
        Me.Panel7.Controls.Add(Me.lbl_VS)
        Me.Panel7.Controls.Add(Me.lbl_fanSpeed)
        Me.Panel7.Location = New System.Drawing.Point(12, 219)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(850, 94)
        Me.Panel7.TabIndex = 84
        '
        'lbl_conn
        '
        Me.lbl_conn.Location = New System.Drawing.Point(659, 3)
        Me.lbl_conn.Name = "lbl_conn"
        Me.lbl_conn.Size = New System.Drawing.Size(99, 32)
        Me.lbl_conn.TabIndex = 90
        Me.lbl_conn.Text = "Connection"
        Me.lbl_conn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Ratio
        '
        Me.lbl_Ratio.Location = New System.Drawing.Point(760, 3)
        Me.lbl_Ratio.Name = "lbl_Ratio"
        Me.lbl_Ratio.Size = New System.Drawing.Size(53, 32)
        Me.lbl_Ratio.TabIndex = 89
        Me.lbl_Ratio.Text = "% Ratio"
        Me.lbl_Ratio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Eco
        '
        Me.lbl_Eco.Location = New System.Drawing.Point(558, 3)
        Me.lbl_Eco.Name = "lbl_Eco"
        Me.lbl_Eco.Size = New System.Drawing.Size(95, 32)
        Me.lbl_Eco.TabIndex = 87
        Me.lbl_Eco.Text = "Liquid system"
        Me.lbl_Eco.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Step
        '
        Me.lbl_Step.Location = New System.Drawing.Point(308, 3)
        Me.lbl_Step.Name = "lbl_Step"
        Me.lbl_Step.Size = New System.Drawing.Size(95, 32)
        Me.lbl_Step.TabIndex = 86
        Me.lbl_Step.Text = "Capacity step"
        Me.lbl_Step.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_FS
        '
        Me.lbl_FS.Location = New System.Drawing.Point(215, 3)
        Me.lbl_FS.Name = "lbl_FS"
        Me.lbl_FS.Size = New System.Drawing.Size(94, 32)
        Me.lbl_FS.TabIndex = 80
        Me.lbl_FS.Text = "# Fixed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speed"
        Me.lbl_FS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_CName
        '
        Me.lbl_CName.Location = New System.Drawing.Point(44, 3)
        Me.lbl_CName.Name = "lbl_CName"
        Me.lbl_CName.Size = New System.Drawing.Size(140, 32)
        Me.lbl_CName.TabIndex = 79
        Me.lbl_CName.Text = "Compressor Name"
        Me.lbl_CName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_F
        '
        Me.lbl_F.Location = New System.Drawing.Point(492, 3)
        Me.lbl_F.Name = "lbl_F"
        Me.lbl_F.Size = New System.Drawing.Size(59, 32)
        Me.lbl_F.TabIndex = 82
        Me.lbl_F.Text = "VS Freq."
        Me.lbl_F.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_VS
        '
        Me.lbl_VS.Location = New System.Drawing.Point(403, 3)
        Me.lbl_VS.Name = "lbl_VS"
        Me.lbl_VS.Size = New System.Drawing.Size(94, 32)
        Me.lbl_VS.TabIndex = 81
        Me.lbl_VS.Text = "# Variable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speed"
        Me.lbl_VS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_fanSpeed
        '
        Me.lbl_fanSpeed.Location = New System.Drawing.Point(414, 3)
        Me.lbl_fanSpeed.Name = "lbl_fanSpeed"
        Me.lbl_fanSpeed.Size = New System.Drawing.Size(82, 32)
        Me.lbl_fanSpeed.TabIndex = 91
        Me.lbl_fanSpeed.Text = "Fan Speed [rpm]"
        Me.lbl_fanSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_fanSpeed.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.lbl_EvOH_UM)
        Me.Panel6.Controls.Add(Me.lbl_OH_UM)
        Me.Panel6.Controls.Add(Me.lbl_Te_UM)
        Me.Panel6.Controls.Add(Me.box_EvOH)
        Me.Panel6.Controls.Add(Me.ud_EvOH)
        Me.Panel6.Controls.Add(Me.ud_OH)
        Me.Panel6.Controls.Add(Me.box_OH)
        Me.Panel6.Controls.Add(Me.lbl_Te)
        Me.Panel6.Controls.Add(Me.ud_Te)
        Me.Panel6.Location = New System.Drawing.Point(12, 124)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(422, 91)
        Me.Panel6.TabIndex = 82
        '
        'lbl_EvOH_UM
        '
        Me.lbl_EvOH_UM.AutoSize = True
        Me.lbl_EvOH_UM.Location = New System.Drawing.Point(385, 61)
        Me.lbl_EvOH_UM.Name = "lbl_EvOH_UM"
        Me.lbl_EvOH_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_EvOH_UM.TabIndex = 88
        Me.lbl_EvOH_UM.Text = "°C"
        '
        'lbl_OH_UM
        '
        Me.lbl_OH_UM.AutoSize = True
        Me.lbl_OH_UM.Location = New System.Drawing.Point(385, 35)
        Me.lbl_OH_UM.Name = "lbl_OH_UM"
        Me.lbl_OH_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_OH_UM.TabIndex = 87
        Me.lbl_OH_UM.Text = "°C"
        '
        'lbl_Te_UM
        '
        Me.lbl_Te_UM.AutoSize = True
        Me.lbl_Te_UM.Location = New System.Drawing.Point(385, 10)
        Me.lbl_Te_UM.Name = "lbl_Te_UM"
        Me.lbl_Te_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_Te_UM.TabIndex = 78
        Me.lbl_Te_UM.Text = "°C"
        '
        'box_EvOH
        '
        Me.box_EvOH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_EvOH.FormattingEnabled = True
        Me.box_EvOH.Items.AddRange(New Object() {"Evaporator superheating", "Useful fraction of superheating"})
        Me.box_EvOH.Location = New System.Drawing.Point(7, 59)
        Me.box_EvOH.Name = "box_EvOH"
        Me.box_EvOH.Size = New System.Drawing.Size(173, 21)
        Me.box_EvOH.TabIndex = 11
        '
        'ud_EvOH
        '
        Me.ud_EvOH.DecimalPlaces = 1
        Me.ud_EvOH.Location = New System.Drawing.Point(273, 59)
        Me.ud_EvOH.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_EvOH.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.ud_EvOH.Name = "ud_EvOH"
        Me.ud_EvOH.Size = New System.Drawing.Size(112, 20)
        Me.ud_EvOH.TabIndex = 12
        Me.ud_EvOH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ud_OH
        '
        Me.ud_OH.DecimalPlaces = 1
        Me.ud_OH.Location = New System.Drawing.Point(273, 33)
        Me.ud_OH.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_OH.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.ud_OH.Name = "ud_OH"
        Me.ud_OH.Size = New System.Drawing.Size(112, 20)
        Me.ud_OH.TabIndex = 8
        Me.ud_OH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'box_OH
        '
        Me.box_OH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_OH.FormattingEnabled = True
        Me.box_OH.Items.AddRange(New Object() {"Superheating", "Suction gas temperature"})
        Me.box_OH.Location = New System.Drawing.Point(7, 33)
        Me.box_OH.Name = "box_OH"
        Me.box_OH.Size = New System.Drawing.Size(173, 21)
        Me.box_OH.TabIndex = 7
        '
        'lbl_Te
        '
        Me.lbl_Te.AutoSize = True
        Me.lbl_Te.Location = New System.Drawing.Point(6, 10)
        Me.lbl_Te.Name = "lbl_Te"
        Me.lbl_Te.Size = New System.Drawing.Size(154, 13)
        Me.lbl_Te.TabIndex = 81
        Me.lbl_Te.Text = "Evaporating temp. (Dew Point):"
        '
        'ud_Te
        '
        Me.ud_Te.DecimalPlaces = 1
        Me.ud_Te.Location = New System.Drawing.Point(273, 8)
        Me.ud_Te.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_Te.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.ud_Te.Name = "ud_Te"
        Me.ud_Te.Size = New System.Drawing.Size(112, 20)
        Me.ud_Te.TabIndex = 5
        Me.ud_Te.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmd_avanti
        '
        Me.cmd_avanti.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_avanti.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_avanti.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_avanti.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_avanti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_avanti.Location = New System.Drawing.Point(1029, 54)
        Me.cmd_avanti.Name = "cmd_avanti"
        Me.cmd_avanti.Size = New System.Drawing.Size(39, 22)
        Me.cmd_avanti.TabIndex = 88
        Me.cmd_avanti.TabStop = False
        Me.cmd_avanti.Text = ">>"
        Me.cmd_avanti.UseVisualStyleBackColor = False
        '
        'cmd_meno
        '
        Me.cmd_meno.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_meno.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_meno.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_meno.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_meno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_meno.Location = New System.Drawing.Point(868, 54)
        Me.cmd_meno.Name = "cmd_meno"
        Me.cmd_meno.Size = New System.Drawing.Size(39, 22)
        Me.cmd_meno.TabIndex = 89
        Me.cmd_meno.TabStop = False
        Me.cmd_meno.Text = "<<"
        Me.cmd_meno.UseVisualStyleBackColor = False
        '
        'tblPerformance
        '
        Me.tblPerformance.AllowUserToAddRows = False
        Me.tblPerformance.AllowUserToDeleteRows = False
        Me.tblPerformance.AllowUserToResizeColumns = False
        Me.tblPerformance.AllowUserToResizeRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.tblPerformance.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.tblPerformance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPerformance.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.tblPerformance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblPerformance.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblPerformance.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.tblPerformance.ColumnHeadersHeight = 22
        Me.tblPerformance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblPerformance.DefaultCellStyle = DataGridViewCellStyle1
        Me.tblPerformance.EnableHeadersVisualStyles = False
        Me.tblPerformance.GridColor = System.Drawing.Color.SteelBlue
        Me.tblPerformance.Location = New System.Drawing.Point(868, 54)
        Me.tblPerformance.Name = "tblPerformance"
        Me.tblPerformance.ReadOnly = True
        Me.tblPerformance.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.tblPerformance.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.tblPerformance.RowHeadersWidth = 200
        Me.tblPerformance.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tblPerformance.RowTemplate.Height = 20
        Me.tblPerformance.RowTemplate.ReadOnly = True
        Me.tblPerformance.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblPerformance.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tblPerformance.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblPerformance.ShowCellErrors = False
        Me.tblPerformance.ShowEditingIcon = False
        Me.tblPerformance.ShowRowErrors = False
        Me.tblPerformance.Size = New System.Drawing.Size(415, 619)
        Me.tblPerformance.TabIndex = 90
        Me.tblPerformance.TabStop = False
        '
        'lbl_Title
        '
        Me.lbl_Title.BackColor = System.Drawing.Color.SteelBlue
        Me.lbl_Title.ForeColor = System.Drawing.Color.White
        Me.lbl_Title.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(1283, 24)
        Me.lbl_Title.TabIndex = 91
        Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_info
        '
        Me.cmd_info.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_info.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_info.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_info.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_info.ForeColor = System.Drawing.Color.Black
        Me.cmd_info.Location = New System.Drawing.Point(913, 54)
        Me.cmd_info.Name = "cmd_info"
        Me.cmd_info.Size = New System.Drawing.Size(110, 22)
        Me.cmd_info.TabIndex = 122
        Me.cmd_info.TabStop = False
        Me.cmd_info.Text = "Details"
        Me.cmd_info.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_info.UseVisualStyleBackColor = False
        '
        'pBox_AppEnvelope
        '
        Me.pBox_AppEnvelope.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBox_AppEnvelope.BackColor = System.Drawing.Color.White
        Me.pBox_AppEnvelope.Location = New System.Drawing.Point(0, 0)
        Me.pBox_AppEnvelope.Name = "pBox_AppEnvelope"
        Me.pBox_AppEnvelope.Size = New System.Drawing.Size(414, 330)
        Me.pBox_AppEnvelope.TabIndex = 123
        Me.pBox_AppEnvelope.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.lbl_maxTdis_UM)
        Me.Panel3.Controls.Add(Me.lbl_OilSep)
        Me.Panel3.Controls.Add(Me.cmd_OilCooler)
        Me.Panel3.Controls.Add(Me.cmd_OilSep)
        Me.Panel3.Controls.Add(Me.lbl_maxDisch)
        Me.Panel3.Controls.Add(Me.ud_maxTdis)
        Me.Panel3.Controls.Add(Me.box_AdditionalOilCooler)
        Me.Panel3.Controls.Add(Me.lbl_AdditionalOilCooling)
        Me.Panel3.Location = New System.Drawing.Point(440, 319)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(422, 96)
        Me.Panel3.TabIndex = 76
        '
        'lbl_maxTdis_UM
        '
        Me.lbl_maxTdis_UM.AutoSize = True
        Me.lbl_maxTdis_UM.Location = New System.Drawing.Point(385, 36)
        Me.lbl_maxTdis_UM.Name = "lbl_maxTdis_UM"
        Me.lbl_maxTdis_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_maxTdis_UM.TabIndex = 88
        Me.lbl_maxTdis_UM.Text = "°C"
        '
        'lbl_OilSep
        '
        Me.lbl_OilSep.AutoSize = True
        Me.lbl_OilSep.Location = New System.Drawing.Point(6, 64)
        Me.lbl_OilSep.Name = "lbl_OilSep"
        Me.lbl_OilSep.Size = New System.Drawing.Size(116, 13)
        Me.lbl_OilSep.TabIndex = 126
        Me.lbl_OilSep.Text = "Additional oil separator:"
        '
        'cmd_OilCooler
        '
        Me.cmd_OilCooler.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_OilCooler.Enabled = False
        Me.cmd_OilCooler.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_OilCooler.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_OilCooler.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_OilCooler.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_OilCooler.ForeColor = System.Drawing.Color.Black
        Me.cmd_OilCooler.Location = New System.Drawing.Point(352, 6)
        Me.cmd_OilCooler.Name = "cmd_OilCooler"
        Me.cmd_OilCooler.Size = New System.Drawing.Size(65, 22)
        Me.cmd_OilCooler.TabIndex = 125
        Me.cmd_OilCooler.TabStop = False
        Me.cmd_OilCooler.Text = "Select"
        Me.cmd_OilCooler.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_OilCooler.UseVisualStyleBackColor = False
        '
        'cmd_OilSep
        '
        Me.cmd_OilSep.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_OilSep.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_OilSep.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_OilSep.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_OilSep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_OilSep.ForeColor = System.Drawing.Color.Black
        Me.cmd_OilSep.Location = New System.Drawing.Point(352, 60)
        Me.cmd_OilSep.Name = "cmd_OilSep"
        Me.cmd_OilSep.Size = New System.Drawing.Size(65, 22)
        Me.cmd_OilSep.TabIndex = 124
        Me.cmd_OilSep.TabStop = False
        Me.cmd_OilSep.Text = "Select"
        Me.cmd_OilSep.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_OilSep.UseVisualStyleBackColor = False
        '
        'lbl_maxDisch
        '
        Me.lbl_maxDisch.AutoSize = True
        Me.lbl_maxDisch.Location = New System.Drawing.Point(6, 37)
        Me.lbl_maxDisch.Name = "lbl_maxDisch"
        Me.lbl_maxDisch.Size = New System.Drawing.Size(205, 13)
        Me.lbl_maxDisch.TabIndex = 75
        Me.lbl_maxDisch.Text = "Max discharge temperature with oil cooler:"
        '
        'ud_maxTdis
        '
        Me.ud_maxTdis.DecimalPlaces = 1
        Me.ud_maxTdis.Location = New System.Drawing.Point(273, 34)
        Me.ud_maxTdis.Minimum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.ud_maxTdis.Name = "ud_maxTdis"
        Me.ud_maxTdis.Size = New System.Drawing.Size(112, 20)
        Me.ud_maxTdis.TabIndex = 74
        Me.ud_maxTdis.TabStop = False
        Me.ud_maxTdis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_maxTdis, "Discharge temperature required")
        Me.ud_maxTdis.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'box_AdditionalOilCooler
        '
        Me.box_AdditionalOilCooler.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_AdditionalOilCooler.FormattingEnabled = True
        Me.box_AdditionalOilCooler.Items.AddRange(New Object() {"none", "auto"})
        Me.box_AdditionalOilCooler.Location = New System.Drawing.Point(273, 7)
        Me.box_AdditionalOilCooler.Name = "box_AdditionalOilCooler"
        Me.box_AdditionalOilCooler.Size = New System.Drawing.Size(75, 21)
        Me.box_AdditionalOilCooler.TabIndex = 73
        Me.box_AdditionalOilCooler.TabStop = False
        '
        'lbl_AdditionalOilCooling
        '
        Me.lbl_AdditionalOilCooling.AutoSize = True
        Me.lbl_AdditionalOilCooling.Location = New System.Drawing.Point(6, 10)
        Me.lbl_AdditionalOilCooling.Name = "lbl_AdditionalOilCooling"
        Me.lbl_AdditionalOilCooling.Size = New System.Drawing.Size(101, 13)
        Me.lbl_AdditionalOilCooling.TabIndex = 51
        Me.lbl_AdditionalOilCooling.Text = "Additional oil cooler:"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.pBox_Erp)
        Me.Panel8.Controls.Add(Me.lbl_cert_3)
        Me.Panel8.Controls.Add(Me.lbl_cert_2)
        Me.Panel8.Controls.Add(Me.lbl_cert_1)
        Me.Panel8.Controls.Add(Me.pbox_certification_3)
        Me.Panel8.Controls.Add(Me.pbox_certification_2)
        Me.Panel8.Controls.Add(Me.lbl_cert_title)
        Me.Panel8.Controls.Add(Me.pbox_certification_1)
        Me.Panel8.Controls.Add(Me.lbl_SC_ref)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Controls.Add(Me.lbl_OH_ref)
        Me.Panel8.Controls.Add(Me.lbl_Title_ref)
        Me.Panel8.Location = New System.Drawing.Point(440, 572)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(422, 137)
        Me.Panel8.TabIndex = 127
        '
        'pBox_Erp
        '
        Me.pBox_Erp.Location = New System.Drawing.Point(332, 1)
        Me.pBox_Erp.Name = "pBox_Erp"
        Me.pBox_Erp.Size = New System.Drawing.Size(88, 63)
        Me.pBox_Erp.TabIndex = 136
        Me.pBox_Erp.TabStop = False
        '
        'lbl_cert_3
        '
        Me.lbl_cert_3.AutoSize = True
        Me.lbl_cert_3.Location = New System.Drawing.Point(6, 114)
        Me.lbl_cert_3.Name = "lbl_cert_3"
        Me.lbl_cert_3.Size = New System.Drawing.Size(62, 13)
        Me.lbl_cert_3.TabIndex = 133
        Me.lbl_cert_3.Text = "Certified by:"
        '
        'lbl_cert_2
        '
        Me.lbl_cert_2.AutoSize = True
        Me.lbl_cert_2.Location = New System.Drawing.Point(6, 97)
        Me.lbl_cert_2.Name = "lbl_cert_2"
        Me.lbl_cert_2.Size = New System.Drawing.Size(62, 13)
        Me.lbl_cert_2.TabIndex = 132
        Me.lbl_cert_2.Text = "Certified by:"
        '
        'lbl_cert_1
        '
        Me.lbl_cert_1.AutoSize = True
        Me.lbl_cert_1.Location = New System.Drawing.Point(6, 80)
        Me.lbl_cert_1.Name = "lbl_cert_1"
        Me.lbl_cert_1.Size = New System.Drawing.Size(62, 13)
        Me.lbl_cert_1.TabIndex = 131
        Me.lbl_cert_1.Text = "Certified by:"
        '
        'pbox_certification_3
        '
        Me.pbox_certification_3.Location = New System.Drawing.Point(157, 63)
        Me.pbox_certification_3.Name = "pbox_certification_3"
        Me.pbox_certification_3.Size = New System.Drawing.Size(88, 72)
        Me.pbox_certification_3.TabIndex = 135
        Me.pbox_certification_3.TabStop = False
        '
        'pbox_certification_2
        '
        Me.pbox_certification_2.Location = New System.Drawing.Point(245, 63)
        Me.pbox_certification_2.Name = "pbox_certification_2"
        Me.pbox_certification_2.Size = New System.Drawing.Size(88, 72)
        Me.pbox_certification_2.TabIndex = 134
        Me.pbox_certification_2.TabStop = False
        '
        'lbl_cert_title
        '
        Me.lbl_cert_title.AutoSize = True
        Me.lbl_cert_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_cert_title.Location = New System.Drawing.Point(6, 63)
        Me.lbl_cert_title.Name = "lbl_cert_title"
        Me.lbl_cert_title.Size = New System.Drawing.Size(75, 13)
        Me.lbl_cert_title.TabIndex = 130
        Me.lbl_cert_title.Text = "Certified by:"
        '
        'pbox_certification_1
        '
        Me.pbox_certification_1.Location = New System.Drawing.Point(333, 63)
        Me.pbox_certification_1.Name = "pbox_certification_1"
        Me.pbox_certification_1.Size = New System.Drawing.Size(88, 72)
        Me.pbox_certification_1.TabIndex = 128
        Me.pbox_certification_1.TabStop = False
        '
        'lbl_SC_ref
        '
        Me.lbl_SC_ref.AutoSize = True
        Me.lbl_SC_ref.Location = New System.Drawing.Point(6, 44)
        Me.lbl_SC_ref.Name = "lbl_SC_ref"
        Me.lbl_SC_ref.Size = New System.Drawing.Size(120, 13)
        Me.lbl_SC_ref.TabIndex = 129
        Me.lbl_SC_ref.Text = "- Liquid subcooling = 0K"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 51
        '
        'lbl_OH_ref
        '
        Me.lbl_OH_ref.AutoSize = True
        Me.lbl_OH_ref.Location = New System.Drawing.Point(6, 27)
        Me.lbl_OH_ref.Name = "lbl_OH_ref"
        Me.lbl_OH_ref.Size = New System.Drawing.Size(163, 13)
        Me.lbl_OH_ref.TabIndex = 128
        Me.lbl_OH_ref.Text = "- Suction gas temperature = 20°C"
        '
        'lbl_Title_ref
        '
        Me.lbl_Title_ref.AutoSize = True
        Me.lbl_Title_ref.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Title_ref.Location = New System.Drawing.Point(6, 10)
        Me.lbl_Title_ref.Name = "lbl_Title_ref"
        Me.lbl_Title_ref.Size = New System.Drawing.Size(237, 13)
        Me.lbl_Title_ref.TabIndex = 127
        Me.lbl_Title_ref.Text = "*ref: at condition according to EN12900:"
        '
        'cmd_Print
        '
        Me.cmd_Print.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Print.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Print.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Print.Location = New System.Drawing.Point(973, 679)
        Me.cmd_Print.Name = "cmd_Print"
        Me.cmd_Print.Size = New System.Drawing.Size(100, 27)
        Me.cmd_Print.TabIndex = 128
        Me.cmd_Print.TabStop = False
        Me.cmd_Print.Text = "Print"
        Me.cmd_Print.UseVisualStyleBackColor = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'cmd_Export
        '
        Me.cmd_Export.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Export.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Export.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Export.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Export.Location = New System.Drawing.Point(868, 679)
        Me.cmd_Export.Name = "cmd_Export"
        Me.cmd_Export.Size = New System.Drawing.Size(100, 27)
        Me.cmd_Export.TabIndex = 129
        Me.cmd_Export.TabStop = False
        Me.cmd_Export.Text = "Export"
        Me.cmd_Export.UseVisualStyleBackColor = False
        '
        'lbl_note
        '
        Me.lbl_note.AutoSize = True
        Me.lbl_note.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_note.Location = New System.Drawing.Point(443, 556)
        Me.lbl_note.Name = "lbl_note"
        Me.lbl_note.Size = New System.Drawing.Size(229, 13)
        Me.lbl_note.TabIndex = 130
        Me.lbl_note.Text = "NOTE: Temperature discharge too high"
        '
        'lbl_form_title
        '
        Me.lbl_form_title.Location = New System.Drawing.Point(309, 2)
        Me.lbl_form_title.Name = "lbl_form_title"
        Me.lbl_form_title.Size = New System.Drawing.Size(269, 19)
        Me.lbl_form_title.TabIndex = 131
        Me.lbl_form_title.Text = "Welrevio Selection Software 3"
        Me.lbl_form_title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Controls.Add(Me.lbl_Ta)
        Me.Panel9.Controls.Add(Me.lbl_Ta_UM)
        Me.Panel9.Controls.Add(Me.ud_Ta)
        Me.Panel9.Controls.Add(Me.lbl_Unit)
        Me.Panel9.Controls.Add(Me.box_Unit)
        Me.Panel9.Controls.Add(Me.box_FamilyUnits)
        Me.Panel9.Controls.Add(Me.lbl_FamilyUnits)
        Me.Panel9.Location = New System.Drawing.Point(440, 421)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(422, 91)
        Me.Panel9.TabIndex = 133
        '
        'lbl_Ta
        '
        Me.lbl_Ta.AutoSize = True
        Me.lbl_Ta.Location = New System.Drawing.Point(6, 63)
        Me.lbl_Ta.Name = "lbl_Ta"
        Me.lbl_Ta.Size = New System.Drawing.Size(107, 13)
        Me.lbl_Ta.TabIndex = 137
        Me.lbl_Ta.Text = "Ambient temperature:"
        '
        'lbl_Ta_UM
        '
        Me.lbl_Ta_UM.AutoSize = True
        Me.lbl_Ta_UM.Location = New System.Drawing.Point(385, 63)
        Me.lbl_Ta_UM.Name = "lbl_Ta_UM"
        Me.lbl_Ta_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_Ta_UM.TabIndex = 78
        Me.lbl_Ta_UM.Text = "°C"
        '
        'ud_Ta
        '
        Me.ud_Ta.DecimalPlaces = 1
        Me.ud_Ta.Location = New System.Drawing.Point(273, 61)
        Me.ud_Ta.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ud_Ta.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.ud_Ta.Name = "ud_Ta"
        Me.ud_Ta.Size = New System.Drawing.Size(112, 20)
        Me.ud_Ta.TabIndex = 136
        Me.ud_Ta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_Ta.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'lbl_Unit
        '
        Me.lbl_Unit.AutoSize = True
        Me.lbl_Unit.Location = New System.Drawing.Point(6, 37)
        Me.lbl_Unit.Name = "lbl_Unit"
        Me.lbl_Unit.Size = New System.Drawing.Size(129, 13)
        Me.lbl_Unit.TabIndex = 135
        Me.lbl_Unit.Text = "Air condensing unit name:"
        '
        'box_Unit
        '
        Me.box_Unit.DropDownHeight = 184
        Me.box_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_Unit.FormattingEnabled = True
        Me.box_Unit.IntegralHeight = False
        Me.box_Unit.Location = New System.Drawing.Point(192, 34)
        Me.box_Unit.Name = "box_Unit"
        Me.box_Unit.Size = New System.Drawing.Size(192, 21)
        Me.box_Unit.TabIndex = 134
        Me.box_Unit.TabStop = False
        '
        'box_FamilyUnits
        '
        Me.box_FamilyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_FamilyUnits.DropDownWidth = 270
        Me.box_FamilyUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.box_FamilyUnits.FormattingEnabled = True
        Me.box_FamilyUnits.Location = New System.Drawing.Point(192, 7)
        Me.box_FamilyUnits.Name = "box_FamilyUnits"
        Me.box_FamilyUnits.Size = New System.Drawing.Size(192, 21)
        Me.box_FamilyUnits.TabIndex = 73
        Me.box_FamilyUnits.TabStop = False
        '
        'lbl_FamilyUnits
        '
        Me.lbl_FamilyUnits.AutoSize = True
        Me.lbl_FamilyUnits.Location = New System.Drawing.Point(6, 10)
        Me.lbl_FamilyUnits.Name = "lbl_FamilyUnits"
        Me.lbl_FamilyUnits.Size = New System.Drawing.Size(129, 13)
        Me.lbl_FamilyUnits.TabIndex = 51
        Me.lbl_FamilyUnits.Text = "Air condensing unit family:"
        '
        'lbl_note_RSH
        '
        Me.lbl_note_RSH.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_note_RSH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_note_RSH.Location = New System.Drawing.Point(443, 518)
        Me.lbl_note_RSH.Name = "lbl_note_RSH"
        Me.lbl_note_RSH.Size = New System.Drawing.Size(419, 26)
        Me.lbl_note_RSH.TabIndex = 136
        Me.lbl_note_RSH.Text = "nota RSH"
        Me.lbl_note_RSH.Visible = False
        '
        'tblSelection
        '
        Me.tblSelection.AllowUserToAddRows = False
        Me.tblSelection.AllowUserToDeleteRows = False
        Me.tblSelection.AllowUserToResizeColumns = False
        Me.tblSelection.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.tblSelection.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.tblSelection.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.tblSelection.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblSelection.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblSelection.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.tblSelection.ColumnHeadersHeight = 22
        Me.tblSelection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblSelection.DefaultCellStyle = DataGridViewCellStyle6
        Me.tblSelection.EnableHeadersVisualStyles = False
        Me.tblSelection.GridColor = System.Drawing.Color.SteelBlue
        Me.tblSelection.Location = New System.Drawing.Point(15, 379)
        Me.tblSelection.MultiSelect = False
        Me.tblSelection.Name = "tblSelection"
        Me.tblSelection.ReadOnly = True
        Me.tblSelection.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        Me.tblSelection.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.tblSelection.RowHeadersWidth = 200
        Me.tblSelection.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tblSelection.RowTemplate.Height = 20
        Me.tblSelection.RowTemplate.ReadOnly = True
        Me.tblSelection.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblSelection.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tblSelection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblSelection.ShowCellErrors = False
        Me.tblSelection.ShowEditingIcon = False
        Me.tblSelection.ShowRowErrors = False
        Me.tblSelection.Size = New System.Drawing.Size(422, 133)
        Me.tblSelection.TabIndex = 134
        Me.tblSelection.TabStop = False
        Me.tblSelection.Visible = False
        '
        'lbl_SEPR
        '
        Me.lbl_SEPR.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_SEPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SEPR.Location = New System.Drawing.Point(443, 452)
        Me.lbl_SEPR.Name = "lbl_SEPR"
        Me.lbl_SEPR.Size = New System.Drawing.Size(419, 60)
        Me.lbl_SEPR.TabIndex = 135
        Me.lbl_SEPR.Text = "Compliant..."
        Me.lbl_SEPR.Visible = False
        '
        'cmd_PrintAllEcoDesignDec
        '
        Me.cmd_PrintAllEcoDesignDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_PrintAllEcoDesignDec.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_PrintAllEcoDesignDec.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_PrintAllEcoDesignDec.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_PrintAllEcoDesignDec.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_PrintAllEcoDesignDec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_PrintAllEcoDesignDec.Location = New System.Drawing.Point(616, 2)
        Me.cmd_PrintAllEcoDesignDec.Name = "cmd_PrintAllEcoDesignDec"
        Me.cmd_PrintAllEcoDesignDec.Size = New System.Drawing.Size(206, 22)
        Me.cmd_PrintAllEcoDesignDec.TabIndex = 137
        Me.cmd_PrintAllEcoDesignDec.TabStop = False
        Me.cmd_PrintAllEcoDesignDec.Text = "Print All EcoDesign Declaration"
        Me.cmd_PrintAllEcoDesignDec.UseVisualStyleBackColor = False
        Me.cmd_PrintAllEcoDesignDec.Visible = False
        '
        'PrintDocument2
        '
        Me.PrintDocument2.DocumentName = "EcoDesignDocument"
        '
        'lbl_outProd
        '
        Me.lbl_outProd.AutoSize = True
        Me.lbl_outProd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_outProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lbl_outProd.Location = New System.Drawing.Point(443, 490)
        Me.lbl_outProd.Name = "lbl_outProd"
        Me.lbl_outProd.Size = New System.Drawing.Size(106, 13)
        Me.lbl_outProd.TabIndex = 135
        Me.lbl_outProd.Text = "Out of production"
        Me.lbl_outProd.Visible = False
        '
        'lbl_note_TminOil
        '
        Me.lbl_note_TminOil.AutoSize = True
        Me.lbl_note_TminOil.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_note_TminOil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lbl_note_TminOil.Location = New System.Drawing.Point(443, 432)
        Me.lbl_note_TminOil.Name = "lbl_note_TminOil"
        Me.lbl_note_TminOil.Size = New System.Drawing.Size(314, 13)
        Me.lbl_note_TminOil.TabIndex = 138
        Me.lbl_note_TminOil.Text = "Discharge temperature < 50 °C, increase superheating"
        Me.lbl_note_TminOil.Visible = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.Controls.Add(Me.ck_FormerTypes)
        Me.Panel10.Location = New System.Drawing.Point(12, 319)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(422, 28)
        Me.Panel10.TabIndex = 139
        '
        'ck_FormerTypes
        '
        Me.ck_FormerTypes.AutoSize = True
        Me.ck_FormerTypes.Location = New System.Drawing.Point(44, 6)
        Me.ck_FormerTypes.Name = "ck_FormerTypes"
        Me.ck_FormerTypes.Size = New System.Drawing.Size(121, 17)
        Me.ck_FormerTypes.TabIndex = 0
        Me.ck_FormerTypes.Text = "Include former types"
        Me.ck_FormerTypes.UseVisualStyleBackColor = True
        '
        'tabPI_Env
        '
        Me.tabPI_Env.Controls.Add(Me.tabEnvelope)
        Me.tabPI_Env.Controls.Add(Me.tabPI)
        Me.tabPI_Env.Location = New System.Drawing.Point(12, 353)
        Me.tabPI_Env.Name = "tabPI_Env"
        Me.tabPI_Env.SelectedIndex = 0
        Me.tabPI_Env.Size = New System.Drawing.Size(422, 356)
        Me.tabPI_Env.TabIndex = 140
        '
        'tabEnvelope
        '
        Me.tabEnvelope.Controls.Add(Me.pBox_AppEnvelope)
        Me.tabEnvelope.Location = New System.Drawing.Point(4, 22)
        Me.tabEnvelope.Name = "tabEnvelope"
        Me.tabEnvelope.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEnvelope.Size = New System.Drawing.Size(414, 330)
        Me.tabEnvelope.TabIndex = 0
        Me.tabEnvelope.Text = "Envelope"
        Me.tabEnvelope.UseVisualStyleBackColor = True
        '
        'tabPI
        '
        Me.tabPI.Controls.Add(Me.pBox_PI)
        Me.tabPI.Location = New System.Drawing.Point(4, 22)
        Me.tabPI.Name = "tabPI"
        Me.tabPI.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPI.Size = New System.Drawing.Size(414, 330)
        Me.tabPI.TabIndex = 1
        Me.tabPI.Text = "P&I Diagram"
        Me.tabPI.UseVisualStyleBackColor = True
        '
        'pBox_PI
        '
        Me.pBox_PI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBox_PI.BackColor = System.Drawing.Color.White
        Me.pBox_PI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pBox_PI.ErrorImage = Nothing
        Me.pBox_PI.ImageLocation = ""
        Me.pBox_PI.InitialImage = Nothing
        Me.pBox_PI.Location = New System.Drawing.Point(0, 0)
        Me.pBox_PI.Name = "pBox_PI"
        Me.pBox_PI.Size = New System.Drawing.Size(414, 330)
        Me.pBox_PI.TabIndex = 124
        Me.pBox_PI.TabStop = False
        '
        'frmMainScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1289, 712)
        Me.Controls.Add(Me.tabPI_Env)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.lbl_note_TminOil)
        Me.Controls.Add(Me.cmd_PrintAllEcoDesignDec)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.lbl_outProd)
        Me.Controls.Add(Me.lbl_note_RSH)
        Me.Controls.Add(Me.tblSelection)
        Me.Controls.Add(Me.lbl_form_title)
        Me.Controls.Add(Me.cmd_Export)
        Me.Controls.Add(Me.cmd_Print)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.cmd_info)
        Me.Controls.Add(Me.cmd_meno)
        Me.Controls.Add(Me.cmd_avanti)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.box_Family)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.opt_Calc_2)
        Me.Controls.Add(Me.opt_Calc_1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmd_Calc)
        Me.Controls.Add(Me.cmd_Exit)
        Me.Controls.Add(Me.mMenu)
        Me.Controls.Add(Me.tblPerformance)
        Me.Controls.Add(Me.lbl_Title)
        Me.Controls.Add(Me.lbl_note)
        Me.Controls.Add(Me.ck_Inv_4)
        Me.Controls.Add(Me.ck_Inv_5)
        Me.Controls.Add(Me.ck_Inv_6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lbl_SEPR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMainScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welrevio Selection Software 3"
        Me.mMenu.ResumeLayout(False)
        Me.mMenu.PerformLayout()
        CType(Me.ud_QTarget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ud_FS_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_VS_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_FS_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_VS_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.pBox_info, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_SC_Eco, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_SC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Tc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.ud_Ratio_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Ratio_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Ratio_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Ratio_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Ratio_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Ratio_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_VS_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_FS_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_F_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_VS_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_FS_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_F_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_VS_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_FS_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_F_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_VS_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_FS_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_F_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_F_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_F_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.ud_EvOH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_OH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_Te, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblPerformance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_AppEnvelope, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.ud_maxTdis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.pBox_Erp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_certification_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_certification_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_certification_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.ud_Ta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.tabPI_Env.ResumeLayout(False)
        Me.tabEnvelope.ResumeLayout(False)
        Me.tabPI.ResumeLayout(False)
        CType(Me.pBox_PI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
