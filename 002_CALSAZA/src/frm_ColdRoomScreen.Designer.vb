Partial Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata con Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ColdRoomScreen))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabColdRoom = New System.Windows.Forms.TabControl()
        Me.tabCRgeneral = New System.Windows.Forms.TabPage()
        Me.pBox_CRinforoomcond = New System.Windows.Forms.PictureBox()
        Me.lbl_CRoperhours_UM = New System.Windows.Forms.Label()
        Me.ud_CRoperhours = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRroomrelhum_UM = New System.Windows.Forms.Label()
        Me.ud_CRroomrelhum = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRroomtemp_UM = New System.Windows.Forms.Label()
        Me.ud_CRroomtemp = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRroomrelhum = New System.Windows.Forms.Label()
        Me.lbl_CRoperhours = New System.Windows.Forms.Label()
        Me.lbl_CRroomtemp = New System.Windows.Forms.Label()
        Me.lbl_CRroomcond = New System.Windows.Forms.Label()
        Me.lbl_CRheight_UM = New System.Windows.Forms.Label()
        Me.ud_CRheight = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRwidth_UM = New System.Windows.Forms.Label()
        Me.ud_CRwidth = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRlength_UM = New System.Windows.Forms.Label()
        Me.ud_CRlength = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRwidth = New System.Windows.Forms.Label()
        Me.lbl_CRheight = New System.Windows.Forms.Label()
        Me.lbl_CRlength = New System.Windows.Forms.Label()
        Me.lbl_CRdimensions = New System.Windows.Forms.Label()
        Me.tabCRheattransfer = New System.Windows.Forms.TabPage()
        Me.pBox_CRinfofloorins = New System.Windows.Forms.PictureBox()
        Me.pBox_CRinfoinsmaterial = New System.Windows.Forms.PictureBox()
        Me.pBox_CRinfosurrcond = New System.Windows.Forms.PictureBox()
        Me.box_CRmaterial3 = New System.Windows.Forms.ComboBox()
        Me.box_CRmaterial2 = New System.Windows.Forms.ComboBox()
        Me.lbl_CRmatselection = New System.Windows.Forms.Label()
        Me.lbl_CRcondfloor_UM = New System.Windows.Forms.Label()
        Me.lbl_CRcondceil_UM = New System.Windows.Forms.Label()
        Me.lbl_CRcondwall_UM = New System.Windows.Forms.Label()
        Me.box_CRunit = New System.Windows.Forms.ComboBox()
        Me.ud_CRcondfloor = New System.Windows.Forms.NumericUpDown()
        Me.ud_CRcondceil = New System.Windows.Forms.NumericUpDown()
        Me.ud_CRcondwall = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRthickfloor_UM = New System.Windows.Forms.Label()
        Me.ud_CRthickfloor = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRthickceil_UM = New System.Windows.Forms.Label()
        Me.ud_CRthickceil = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRthickwall_UM = New System.Windows.Forms.Label()
        Me.ud_CRthickwall = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRthickcustom = New System.Windows.Forms.Label()
        Me.lbl_CRfloor = New System.Windows.Forms.Label()
        Me.lbl_CRceiling = New System.Windows.Forms.Label()
        Me.lbl_CRwalls = New System.Windows.Forms.Label()
        Me.opt_CRstandard = New System.Windows.Forms.RadioButton()
        Me.opt_CRcustom = New System.Windows.Forms.RadioButton()
        Me.box_CRmaterial = New System.Windows.Forms.ComboBox()
        Me.lbl_CRmaterial = New System.Windows.Forms.Label()
        Me.cmd_delmaterial = New System.Windows.Forms.Button()
        Me.cmd_addmaterial = New System.Windows.Forms.Button()
        Me.lbl_CRinsmaterial = New System.Windows.Forms.Label()
        Me.lbl_CRbelowtemp_UM = New System.Windows.Forms.Label()
        Me.ud_CRbelowtemp = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRbelowtemp = New System.Windows.Forms.Label()
        Me.ck_CRfloorins = New System.Windows.Forms.CheckBox()
        Me.box_CRventilation = New System.Windows.Forms.ComboBox()
        Me.lbl_CRsurrtemp_UM = New System.Windows.Forms.Label()
        Me.ud_CRsurrtemp = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRventilation = New System.Windows.Forms.Label()
        Me.lbl_CRsurrtemp = New System.Windows.Forms.Label()
        Me.lbl_CRsurrcond = New System.Windows.Forms.Label()
        Me.lbl_CRthick = New System.Windows.Forms.Label()
        Me.ud_CRthick = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRthick_UM = New System.Windows.Forms.Label()
        Me.lbl_CRconductivity = New System.Windows.Forms.Label()
        Me.tblmaterials = New System.Windows.Forms.DataGridView()
        Me.CRm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRm2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRm3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabCRairexchange = New System.Windows.Forms.TabPage()
        Me.pBox_CRinfoairtemp = New System.Windows.Forms.PictureBox()
        Me.pBox_CRinfoopenings = New System.Windows.Forms.PictureBox()
        Me.lbl_CRdooropen = New System.Windows.Forms.Label()
        Me.ud_CRnopenings = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRnopenings = New System.Windows.Forms.Label()
        Me.box_CRopenings = New System.Windows.Forms.ComboBox()
        Me.lbl_CRfrequencyop = New System.Windows.Forms.Label()
        Me.lbl_CRairrelhum_UM = New System.Windows.Forms.Label()
        Me.ud_CRairrelhum = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRairtemp_UM = New System.Windows.Forms.Label()
        Me.ud_CRairtemp = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRairrelhum = New System.Windows.Forms.Label()
        Me.lbl_CRairtemp = New System.Windows.Forms.Label()
        Me.lbl_CRaircond = New System.Windows.Forms.Label()
        Me.tabCRproducts = New System.Windows.Forms.TabPage()
        Me.pBox_CRinfoAddDel = New System.Windows.Forms.PictureBox()
        Me.ud_CRroomusage = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRroomusage_UM = New System.Windows.Forms.Label()
        Me.lbl_CRroomusage = New System.Windows.Forms.Label()
        Me.pBox_CRinfoproduct = New System.Windows.Forms.PictureBox()
        Me.pBox_CRinfostorage = New System.Windows.Forms.PictureBox()
        Me.txt_CRmaxstock = New System.Windows.Forms.TextBox()
        Me.lbl_CRmaxstock_UM = New System.Windows.Forms.Label()
        Me.lbl_CRmaxstock = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_prodselection = New System.Windows.Forms.Label()
        Me.txt_CRmaxtemp = New System.Windows.Forms.TextBox()
        Me.lbl_CRmaxtemp_UM = New System.Windows.Forms.Label()
        Me.lbl_CRmaxtemp = New System.Windows.Forms.Label()
        Me.lbl_CRcooltime_UM = New System.Windows.Forms.Label()
        Me.ud_CRcooltime = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRcooltime = New System.Windows.Forms.Label()
        Me.lbl_CRprodreplace_UM = New System.Windows.Forms.Label()
        Me.ud_CRprodreplace = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRprodreplace = New System.Windows.Forms.Label()
        Me.lbl_CRprodstock_UM = New System.Windows.Forms.Label()
        Me.ud_CRprodstock = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRprodstock = New System.Windows.Forms.Label()
        Me.lbl_CRstorereq = New System.Windows.Forms.Label()
        Me.txt_CRrelhum = New System.Windows.Forms.TextBox()
        Me.lbl_CRrelhum_UM = New System.Windows.Forms.Label()
        Me.lbl_CRrelhum = New System.Windows.Forms.Label()
        Me.txt_CRmintemp = New System.Windows.Forms.TextBox()
        Me.lbl_CRmintemp_UM = New System.Windows.Forms.Label()
        Me.lbl_CRmintemp = New System.Windows.Forms.Label()
        Me.box_CRprodtype = New System.Windows.Forms.ComboBox()
        Me.lbl_CRprodtype = New System.Windows.Forms.Label()
        Me.lbl_CRprodtemp_UM = New System.Windows.Forms.Label()
        Me.ud_CRprodtemp = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRprodtemp = New System.Windows.Forms.Label()
        Me.box_CRprod = New System.Windows.Forms.ComboBox()
        Me.lbl_CRprod = New System.Windows.Forms.Label()
        Me.cmd_delproduct = New System.Windows.Forms.Button()
        Me.tblproducts = New System.Windows.Forms.DataGridView()
        Me.CRp1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRp2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRp3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRp4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CR4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmd_addproduct = New System.Windows.Forms.Button()
        Me.tabCRinternalgen = New System.Windows.Forms.TabPage()
        Me.pBox_CRinfocoolfan = New System.Windows.Forms.PictureBox()
        Me.pBox_CRinfoother = New System.Windows.Forms.PictureBox()
        Me.pBox_CRinfodefrost = New System.Windows.Forms.PictureBox()
        Me.box_CRintensity = New System.Windows.Forms.ComboBox()
        Me.lbl_CRintensity = New System.Windows.Forms.Label()
        Me.lbl_CRdefduration_UM = New System.Windows.Forms.Label()
        Me.ud_CRdefduration = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRdefduration = New System.Windows.Forms.Label()
        Me.lbl_CRothersources = New System.Windows.Forms.Label()
        Me.ud_CRndefrost = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRndefrost = New System.Windows.Forms.Label()
        Me.lbl_CRhother_UM = New System.Windows.Forms.Label()
        Me.ud_CRhother = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRhother = New System.Windows.Forms.Label()
        Me.lbl_CRPother_UM = New System.Windows.Forms.Label()
        Me.ud_CRPother = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRPother = New System.Windows.Forms.Label()
        Me.ck_CRother = New System.Windows.Forms.CheckBox()
        Me.lbl_CRhpeople_UM = New System.Windows.Forms.Label()
        Me.ud_CRhpeople = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRhpeople = New System.Windows.Forms.Label()
        Me.ud_CRnpeople = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRnpeople = New System.Windows.Forms.Label()
        Me.ck_CRpeople = New System.Windows.Forms.CheckBox()
        Me.lbl_CRPdefrost_UM = New System.Windows.Forms.Label()
        Me.ud_CRPdefrost = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRPdefrost = New System.Windows.Forms.Label()
        Me.box_CRtypedef = New System.Windows.Forms.ComboBox()
        Me.lbl_CRtypedef = New System.Windows.Forms.Label()
        Me.lbl_CRdefrosting = New System.Windows.Forms.Label()
        Me.lbl_CRPcoolfans_UM = New System.Windows.Forms.Label()
        Me.ud_CRPcoolfans = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRPcoolfans = New System.Windows.Forms.Label()
        Me.lbl_CRcoolerfans = New System.Windows.Forms.Label()
        Me.lbl_CRhlight_UM = New System.Windows.Forms.Label()
        Me.ud_CRhlight = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRhlight = New System.Windows.Forms.Label()
        Me.lbl_CRPlight_UM = New System.Windows.Forms.Label()
        Me.ud_CRPlight = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CRPlight = New System.Windows.Forms.Label()
        Me.ck_CRlighting = New System.Windows.Forms.CheckBox()
        Me.tabCRresults = New System.Windows.Forms.TabPage()
        Me.cmd_CRexport = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_CRtentative = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmd_CRprint = New System.Windows.Forms.Button()
        Me.lbl_CRwarning = New System.Windows.Forms.Label()
        Me.tblCRInfo = New System.Windows.Forms.DataGridView()
        Me.Infotext = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txt_CRother = New System.Windows.Forms.TextBox()
        Me.lbl_CRother_UM = New System.Windows.Forms.Label()
        Me.lbl_CRother = New System.Windows.Forms.Label()
        Me.txt_CRdefrost = New System.Windows.Forms.TextBox()
        Me.lbl_CRdefrost_UM = New System.Windows.Forms.Label()
        Me.lbl_CRdefrost = New System.Windows.Forms.Label()
        Me.txt_CRpeople = New System.Windows.Forms.TextBox()
        Me.lbl_CRpeople_UM = New System.Windows.Forms.Label()
        Me.lbl_CRpeople = New System.Windows.Forms.Label()
        Me.txt_CRcoolfans = New System.Windows.Forms.TextBox()
        Me.lbl_CRcoolfans_UM = New System.Windows.Forms.Label()
        Me.lbl_CRcoolfans = New System.Windows.Forms.Label()
        Me.txt_CRlighting = New System.Windows.Forms.TextBox()
        Me.lbl_CRlighting_UM = New System.Windows.Forms.Label()
        Me.lbl_CRlighting = New System.Windows.Forms.Label()
        Me.txt_CRprodres = New System.Windows.Forms.TextBox()
        Me.lbl_CRprodres_UM = New System.Windows.Forms.Label()
        Me.lbl_CRprodres = New System.Windows.Forms.Label()
        Me.lbl_CRdimload = New System.Windows.Forms.Label()
        Me.txt_CRprodcool = New System.Windows.Forms.TextBox()
        Me.lbl_CRprodcool_UM = New System.Windows.Forms.Label()
        Me.lbl_CRprodcool = New System.Windows.Forms.Label()
        Me.txt_CRinfiltration = New System.Windows.Forms.TextBox()
        Me.lbl_CRinfiltration_UM = New System.Windows.Forms.Label()
        Me.lbl_CRinfiltration = New System.Windows.Forms.Label()
        Me.txt_CRtotload = New System.Windows.Forms.TextBox()
        Me.lbl_CRtotload_UM = New System.Windows.Forms.Label()
        Me.lbl_CRtotload = New System.Windows.Forms.Label()
        Me.txt_CRtrasmission = New System.Windows.Forms.TextBox()
        Me.lbl_CRtransmission_UM = New System.Windows.Forms.Label()
        Me.lbl_CRtrasmission = New System.Windows.Forms.Label()
        Me.lbl_CRdimloads = New System.Windows.Forms.Label()
        Me.cmd_CRok = New System.Windows.Forms.Button()
        Me.cmd_CRdefault = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.tabColdRoom.SuspendLayout()
        Me.tabCRgeneral.SuspendLayout()
        CType(Me.pBox_CRinforoomcond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRoperhours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRroomrelhum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRroomtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRheight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRwidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRlength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCRheattransfer.SuspendLayout()
        CType(Me.pBox_CRinfofloorins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfoinsmaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfosurrcond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRcondfloor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRcondceil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRcondwall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRthickfloor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRthickceil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRthickwall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRbelowtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRsurrtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRthick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblmaterials, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCRairexchange.SuspendLayout()
        CType(Me.pBox_CRinfoairtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfoopenings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRnopenings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRairrelhum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRairtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCRproducts.SuspendLayout()
        CType(Me.pBox_CRinfoAddDel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRroomusage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfoproduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfostorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRcooltime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRprodreplace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRprodstock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRprodtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblproducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCRinternalgen.SuspendLayout()
        CType(Me.pBox_CRinfocoolfan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfoother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBox_CRinfodefrost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRdefduration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRndefrost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRhother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRPother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRhpeople, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRnpeople, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRPdefrost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRPcoolfans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRhlight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_CRPlight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCRresults.SuspendLayout()
        CType(Me.tblCRInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabColdRoom
        '
        Me.tabColdRoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabColdRoom.Controls.Add(Me.tabCRgeneral)
        Me.tabColdRoom.Controls.Add(Me.tabCRheattransfer)
        Me.tabColdRoom.Controls.Add(Me.tabCRairexchange)
        Me.tabColdRoom.Controls.Add(Me.tabCRproducts)
        Me.tabColdRoom.Controls.Add(Me.tabCRinternalgen)
        Me.tabColdRoom.Controls.Add(Me.tabCRresults)
        Me.tabColdRoom.Location = New System.Drawing.Point(12, 11)
        Me.tabColdRoom.Name = "tabColdRoom"
        Me.tabColdRoom.SelectedIndex = 0
        Me.tabColdRoom.Size = New System.Drawing.Size(475, 350)
        Me.tabColdRoom.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabColdRoom.TabIndex = 0
        '
        'tabCRgeneral
        '
        Me.tabCRgeneral.Controls.Add(Me.pBox_CRinforoomcond)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRoperhours_UM)
        Me.tabCRgeneral.Controls.Add(Me.ud_CRoperhours)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRroomrelhum_UM)
        Me.tabCRgeneral.Controls.Add(Me.ud_CRroomrelhum)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRroomtemp_UM)
        Me.tabCRgeneral.Controls.Add(Me.ud_CRroomtemp)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRroomrelhum)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRoperhours)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRroomtemp)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRroomcond)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRheight_UM)
        Me.tabCRgeneral.Controls.Add(Me.ud_CRheight)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRwidth_UM)
        Me.tabCRgeneral.Controls.Add(Me.ud_CRwidth)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRlength_UM)
        Me.tabCRgeneral.Controls.Add(Me.ud_CRlength)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRwidth)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRheight)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRlength)
        Me.tabCRgeneral.Controls.Add(Me.lbl_CRdimensions)
        Me.tabCRgeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabCRgeneral.Name = "tabCRgeneral"
        Me.tabCRgeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCRgeneral.Size = New System.Drawing.Size(467, 324)
        Me.tabCRgeneral.TabIndex = 0
        Me.tabCRgeneral.Text = "General"
        Me.tabCRgeneral.UseVisualStyleBackColor = True
        '
        'pBox_CRinforoomcond
        '
        Me.pBox_CRinforoomcond.BackColor = System.Drawing.Color.White
        Me.pBox_CRinforoomcond.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinforoomcond.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinforoomcond.ErrorImage = CType(resources.GetObject("pBox_CRinforoomcond.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinforoomcond.Image = CType(resources.GetObject("pBox_CRinforoomcond.Image"), System.Drawing.Image)
        Me.pBox_CRinforoomcond.InitialImage = CType(resources.GetObject("pBox_CRinforoomcond.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinforoomcond.Location = New System.Drawing.Point(374, 8)
        Me.pBox_CRinforoomcond.Name = "pBox_CRinforoomcond"
        Me.pBox_CRinforoomcond.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinforoomcond.TabIndex = 164
        Me.pBox_CRinforoomcond.TabStop = False
        '
        'lbl_CRoperhours_UM
        '
        Me.lbl_CRoperhours_UM.AutoSize = True
        Me.lbl_CRoperhours_UM.Location = New System.Drawing.Point(421, 88)
        Me.lbl_CRoperhours_UM.Name = "lbl_CRoperhours_UM"
        Me.lbl_CRoperhours_UM.Size = New System.Drawing.Size(35, 13)
        Me.lbl_CRoperhours_UM.TabIndex = 105
        Me.lbl_CRoperhours_UM.Text = "h/day"
        '
        'ud_CRoperhours
        '
        Me.ud_CRoperhours.DecimalPlaces = 2
        Me.ud_CRoperhours.Location = New System.Drawing.Point(352, 86)
        Me.ud_CRoperhours.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.ud_CRoperhours.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_CRoperhours.Name = "ud_CRoperhours"
        Me.ud_CRoperhours.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRoperhours.TabIndex = 104
        Me.ud_CRoperhours.TabStop = False
        Me.ud_CRoperhours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRoperhours.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'lbl_CRroomrelhum_UM
        '
        Me.lbl_CRroomrelhum_UM.AutoSize = True
        Me.lbl_CRroomrelhum_UM.Location = New System.Drawing.Point(421, 63)
        Me.lbl_CRroomrelhum_UM.Name = "lbl_CRroomrelhum_UM"
        Me.lbl_CRroomrelhum_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRroomrelhum_UM.TabIndex = 103
        Me.lbl_CRroomrelhum_UM.Text = "%"
        '
        'ud_CRroomrelhum
        '
        Me.ud_CRroomrelhum.DecimalPlaces = 2
        Me.ud_CRroomrelhum.Location = New System.Drawing.Point(352, 61)
        Me.ud_CRroomrelhum.Name = "ud_CRroomrelhum"
        Me.ud_CRroomrelhum.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRroomrelhum.TabIndex = 102
        Me.ud_CRroomrelhum.TabStop = False
        Me.ud_CRroomrelhum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRroomrelhum.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'lbl_CRroomtemp_UM
        '
        Me.lbl_CRroomtemp_UM.AutoSize = True
        Me.lbl_CRroomtemp_UM.Location = New System.Drawing.Point(421, 38)
        Me.lbl_CRroomtemp_UM.Name = "lbl_CRroomtemp_UM"
        Me.lbl_CRroomtemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRroomtemp_UM.TabIndex = 101
        Me.lbl_CRroomtemp_UM.Text = "°C"
        '
        'ud_CRroomtemp
        '
        Me.ud_CRroomtemp.DecimalPlaces = 3
        Me.ud_CRroomtemp.Location = New System.Drawing.Point(352, 36)
        Me.ud_CRroomtemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_CRroomtemp.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_CRroomtemp.Name = "ud_CRroomtemp"
        Me.ud_CRroomtemp.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRroomtemp.TabIndex = 100
        Me.ud_CRroomtemp.TabStop = False
        Me.ud_CRroomtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRroomtemp.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_CRroomrelhum
        '
        Me.lbl_CRroomrelhum.AutoSize = True
        Me.lbl_CRroomrelhum.Location = New System.Drawing.Point(255, 63)
        Me.lbl_CRroomrelhum.Name = "lbl_CRroomrelhum"
        Me.lbl_CRroomrelhum.Size = New System.Drawing.Size(72, 13)
        Me.lbl_CRroomrelhum.TabIndex = 99
        Me.lbl_CRroomrelhum.Text = "Rel. Humidity:"
        '
        'lbl_CRoperhours
        '
        Me.lbl_CRoperhours.AutoSize = True
        Me.lbl_CRoperhours.Location = New System.Drawing.Point(255, 88)
        Me.lbl_CRoperhours.Name = "lbl_CRoperhours"
        Me.lbl_CRoperhours.Size = New System.Drawing.Size(87, 13)
        Me.lbl_CRoperhours.TabIndex = 98
        Me.lbl_CRoperhours.Text = "Operating Hours:"
        '
        'lbl_CRroomtemp
        '
        Me.lbl_CRroomtemp.AutoSize = True
        Me.lbl_CRroomtemp.Location = New System.Drawing.Point(255, 38)
        Me.lbl_CRroomtemp.Name = "lbl_CRroomtemp"
        Me.lbl_CRroomtemp.Size = New System.Drawing.Size(70, 13)
        Me.lbl_CRroomtemp.TabIndex = 97
        Me.lbl_CRroomtemp.Text = "Temperature:"
        '
        'lbl_CRroomcond
        '
        Me.lbl_CRroomcond.AutoSize = True
        Me.lbl_CRroomcond.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRroomcond.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRroomcond.Location = New System.Drawing.Point(255, 11)
        Me.lbl_CRroomcond.Name = "lbl_CRroomcond"
        Me.lbl_CRroomcond.Size = New System.Drawing.Size(117, 15)
        Me.lbl_CRroomcond.TabIndex = 96
        Me.lbl_CRroomcond.Text = "Room Conditions"
        '
        'lbl_CRheight_UM
        '
        Me.lbl_CRheight_UM.AutoSize = True
        Me.lbl_CRheight_UM.Location = New System.Drawing.Point(157, 88)
        Me.lbl_CRheight_UM.Name = "lbl_CRheight_UM"
        Me.lbl_CRheight_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRheight_UM.TabIndex = 95
        Me.lbl_CRheight_UM.Text = "m"
        '
        'ud_CRheight
        '
        Me.ud_CRheight.DecimalPlaces = 3
        Me.ud_CRheight.Location = New System.Drawing.Point(88, 86)
        Me.ud_CRheight.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRheight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_CRheight.Name = "ud_CRheight"
        Me.ud_CRheight.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRheight.TabIndex = 94
        Me.ud_CRheight.TabStop = False
        Me.ud_CRheight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRheight.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lbl_CRwidth_UM
        '
        Me.lbl_CRwidth_UM.AutoSize = True
        Me.lbl_CRwidth_UM.Location = New System.Drawing.Point(157, 63)
        Me.lbl_CRwidth_UM.Name = "lbl_CRwidth_UM"
        Me.lbl_CRwidth_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRwidth_UM.TabIndex = 93
        Me.lbl_CRwidth_UM.Text = "m"
        '
        'ud_CRwidth
        '
        Me.ud_CRwidth.DecimalPlaces = 3
        Me.ud_CRwidth.Location = New System.Drawing.Point(88, 61)
        Me.ud_CRwidth.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRwidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_CRwidth.Name = "ud_CRwidth"
        Me.ud_CRwidth.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRwidth.TabIndex = 92
        Me.ud_CRwidth.TabStop = False
        Me.ud_CRwidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRwidth.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_CRlength_UM
        '
        Me.lbl_CRlength_UM.AutoSize = True
        Me.lbl_CRlength_UM.Location = New System.Drawing.Point(157, 38)
        Me.lbl_CRlength_UM.Name = "lbl_CRlength_UM"
        Me.lbl_CRlength_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRlength_UM.TabIndex = 91
        Me.lbl_CRlength_UM.Text = "m"
        '
        'ud_CRlength
        '
        Me.ud_CRlength.DecimalPlaces = 3
        Me.ud_CRlength.Location = New System.Drawing.Point(88, 36)
        Me.ud_CRlength.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRlength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_CRlength.Name = "ud_CRlength"
        Me.ud_CRlength.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRlength.TabIndex = 90
        Me.ud_CRlength.TabStop = False
        Me.ud_CRlength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRlength.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_CRwidth
        '
        Me.lbl_CRwidth.AutoSize = True
        Me.lbl_CRwidth.Location = New System.Drawing.Point(10, 63)
        Me.lbl_CRwidth.Name = "lbl_CRwidth"
        Me.lbl_CRwidth.Size = New System.Drawing.Size(38, 13)
        Me.lbl_CRwidth.TabIndex = 53
        Me.lbl_CRwidth.Text = "Width:"
        '
        'lbl_CRheight
        '
        Me.lbl_CRheight.AutoSize = True
        Me.lbl_CRheight.Location = New System.Drawing.Point(10, 88)
        Me.lbl_CRheight.Name = "lbl_CRheight"
        Me.lbl_CRheight.Size = New System.Drawing.Size(41, 13)
        Me.lbl_CRheight.TabIndex = 52
        Me.lbl_CRheight.Text = "Height:"
        '
        'lbl_CRlength
        '
        Me.lbl_CRlength.AutoSize = True
        Me.lbl_CRlength.Location = New System.Drawing.Point(10, 38)
        Me.lbl_CRlength.Name = "lbl_CRlength"
        Me.lbl_CRlength.Size = New System.Drawing.Size(43, 13)
        Me.lbl_CRlength.TabIndex = 51
        Me.lbl_CRlength.Text = "Length:"
        '
        'lbl_CRdimensions
        '
        Me.lbl_CRdimensions.AutoSize = True
        Me.lbl_CRdimensions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRdimensions.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRdimensions.Location = New System.Drawing.Point(10, 11)
        Me.lbl_CRdimensions.Name = "lbl_CRdimensions"
        Me.lbl_CRdimensions.Size = New System.Drawing.Size(125, 15)
        Me.lbl_CRdimensions.TabIndex = 50
        Me.lbl_CRdimensions.Text = "Room Dimensions"
        '
        'tabCRheattransfer
        '
        Me.tabCRheattransfer.Controls.Add(Me.pBox_CRinfofloorins)
        Me.tabCRheattransfer.Controls.Add(Me.pBox_CRinfoinsmaterial)
        Me.tabCRheattransfer.Controls.Add(Me.pBox_CRinfosurrcond)
        Me.tabCRheattransfer.Controls.Add(Me.box_CRmaterial3)
        Me.tabCRheattransfer.Controls.Add(Me.box_CRmaterial2)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRmatselection)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRcondfloor_UM)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRcondceil_UM)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRcondwall_UM)
        Me.tabCRheattransfer.Controls.Add(Me.box_CRunit)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRcondfloor)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRcondceil)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRcondwall)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRthickfloor_UM)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRthickfloor)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRthickceil_UM)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRthickceil)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRthickwall_UM)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRthickwall)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRthickcustom)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRfloor)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRceiling)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRwalls)
        Me.tabCRheattransfer.Controls.Add(Me.opt_CRstandard)
        Me.tabCRheattransfer.Controls.Add(Me.opt_CRcustom)
        Me.tabCRheattransfer.Controls.Add(Me.box_CRmaterial)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRmaterial)
        Me.tabCRheattransfer.Controls.Add(Me.cmd_delmaterial)
        Me.tabCRheattransfer.Controls.Add(Me.cmd_addmaterial)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRinsmaterial)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRbelowtemp_UM)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRbelowtemp)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRbelowtemp)
        Me.tabCRheattransfer.Controls.Add(Me.ck_CRfloorins)
        Me.tabCRheattransfer.Controls.Add(Me.box_CRventilation)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRsurrtemp_UM)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRsurrtemp)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRventilation)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRsurrtemp)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRsurrcond)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRthick)
        Me.tabCRheattransfer.Controls.Add(Me.ud_CRthick)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRthick_UM)
        Me.tabCRheattransfer.Controls.Add(Me.lbl_CRconductivity)
        Me.tabCRheattransfer.Controls.Add(Me.tblmaterials)
        Me.tabCRheattransfer.Location = New System.Drawing.Point(4, 22)
        Me.tabCRheattransfer.Name = "tabCRheattransfer"
        Me.tabCRheattransfer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCRheattransfer.Size = New System.Drawing.Size(467, 324)
        Me.tabCRheattransfer.TabIndex = 1
        Me.tabCRheattransfer.Text = "Transmission"
        Me.tabCRheattransfer.UseVisualStyleBackColor = True
        '
        'pBox_CRinfofloorins
        '
        Me.pBox_CRinfofloorins.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfofloorins.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfofloorins.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfofloorins.ErrorImage = CType(resources.GetObject("pBox_CRinfofloorins.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfofloorins.Image = CType(resources.GetObject("pBox_CRinfofloorins.Image"), System.Drawing.Image)
        Me.pBox_CRinfofloorins.InitialImage = CType(resources.GetObject("pBox_CRinfofloorins.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfofloorins.Location = New System.Drawing.Point(333, 283)
        Me.pBox_CRinfofloorins.Name = "pBox_CRinfofloorins"
        Me.pBox_CRinfofloorins.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfofloorins.TabIndex = 165
        Me.pBox_CRinfofloorins.TabStop = False
        '
        'pBox_CRinfoinsmaterial
        '
        Me.pBox_CRinfoinsmaterial.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfoinsmaterial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfoinsmaterial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfoinsmaterial.ErrorImage = CType(resources.GetObject("pBox_CRinfoinsmaterial.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfoinsmaterial.Image = CType(resources.GetObject("pBox_CRinfoinsmaterial.Image"), System.Drawing.Image)
        Me.pBox_CRinfoinsmaterial.InitialImage = CType(resources.GetObject("pBox_CRinfoinsmaterial.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfoinsmaterial.Location = New System.Drawing.Point(146, 123)
        Me.pBox_CRinfoinsmaterial.Name = "pBox_CRinfoinsmaterial"
        Me.pBox_CRinfoinsmaterial.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfoinsmaterial.TabIndex = 164
        Me.pBox_CRinfoinsmaterial.TabStop = False
        '
        'pBox_CRinfosurrcond
        '
        Me.pBox_CRinfosurrcond.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfosurrcond.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfosurrcond.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfosurrcond.ErrorImage = CType(resources.GetObject("pBox_CRinfosurrcond.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfosurrcond.Image = CType(resources.GetObject("pBox_CRinfosurrcond.Image"), System.Drawing.Image)
        Me.pBox_CRinfosurrcond.InitialImage = CType(resources.GetObject("pBox_CRinfosurrcond.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfosurrcond.Location = New System.Drawing.Point(177, 8)
        Me.pBox_CRinfosurrcond.Name = "pBox_CRinfosurrcond"
        Me.pBox_CRinfosurrcond.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfosurrcond.TabIndex = 163
        Me.pBox_CRinfosurrcond.TabStop = False
        '
        'box_CRmaterial3
        '
        Me.box_CRmaterial3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRmaterial3.FormattingEnabled = True
        Me.box_CRmaterial3.Items.AddRange(New Object() {"Polyurethane (PUR)", "Polyisocyanurate (PIR)", "Polystyrene (EPS)", "Polystyrene (XPS)"})
        Me.box_CRmaterial3.Location = New System.Drawing.Point(195, 284)
        Me.box_CRmaterial3.Name = "box_CRmaterial3"
        Me.box_CRmaterial3.Size = New System.Drawing.Size(132, 21)
        Me.box_CRmaterial3.TabIndex = 145
        Me.box_CRmaterial3.TabStop = False
        '
        'box_CRmaterial2
        '
        Me.box_CRmaterial2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRmaterial2.FormattingEnabled = True
        Me.box_CRmaterial2.Items.AddRange(New Object() {"Polyurethane (PUR)", "Polyisocyanurate (PIR)", "Polystyrene (EPS)", "Polystyrene (XPS)", "Glass fiber", "Mineral wool"})
        Me.box_CRmaterial2.Location = New System.Drawing.Point(195, 258)
        Me.box_CRmaterial2.Name = "box_CRmaterial2"
        Me.box_CRmaterial2.Size = New System.Drawing.Size(132, 21)
        Me.box_CRmaterial2.TabIndex = 144
        Me.box_CRmaterial2.TabStop = False
        '
        'lbl_CRmatselection
        '
        Me.lbl_CRmatselection.AutoSize = True
        Me.lbl_CRmatselection.Location = New System.Drawing.Point(10, 180)
        Me.lbl_CRmatselection.Name = "lbl_CRmatselection"
        Me.lbl_CRmatselection.Size = New System.Drawing.Size(54, 13)
        Me.lbl_CRmatselection.TabIndex = 143
        Me.lbl_CRmatselection.Text = "Selection:"
        '
        'lbl_CRcondfloor_UM
        '
        Me.lbl_CRcondfloor_UM.AutoSize = True
        Me.lbl_CRcondfloor_UM.Location = New System.Drawing.Point(260, 287)
        Me.lbl_CRcondfloor_UM.Name = "lbl_CRcondfloor_UM"
        Me.lbl_CRcondfloor_UM.Size = New System.Drawing.Size(47, 13)
        Me.lbl_CRcondfloor_UM.TabIndex = 142
        Me.lbl_CRcondfloor_UM.Text = "W/(m K)"
        Me.lbl_CRcondfloor_UM.Visible = False
        '
        'lbl_CRcondceil_UM
        '
        Me.lbl_CRcondceil_UM.AutoSize = True
        Me.lbl_CRcondceil_UM.Location = New System.Drawing.Point(260, 261)
        Me.lbl_CRcondceil_UM.Name = "lbl_CRcondceil_UM"
        Me.lbl_CRcondceil_UM.Size = New System.Drawing.Size(47, 13)
        Me.lbl_CRcondceil_UM.TabIndex = 141
        Me.lbl_CRcondceil_UM.Text = "W/(m K)"
        Me.lbl_CRcondceil_UM.Visible = False
        '
        'lbl_CRcondwall_UM
        '
        Me.lbl_CRcondwall_UM.AutoSize = True
        Me.lbl_CRcondwall_UM.Location = New System.Drawing.Point(260, 234)
        Me.lbl_CRcondwall_UM.Name = "lbl_CRcondwall_UM"
        Me.lbl_CRcondwall_UM.Size = New System.Drawing.Size(47, 13)
        Me.lbl_CRcondwall_UM.TabIndex = 140
        Me.lbl_CRcondwall_UM.Text = "W/(m K)"
        Me.lbl_CRcondwall_UM.Visible = False
        '
        'box_CRunit
        '
        Me.box_CRunit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRunit.FormattingEnabled = True
        Me.box_CRunit.Items.AddRange(New Object() {"SI", "IP"})
        Me.box_CRunit.Location = New System.Drawing.Point(263, 203)
        Me.box_CRunit.Name = "box_CRunit"
        Me.box_CRunit.Size = New System.Drawing.Size(35, 21)
        Me.box_CRunit.TabIndex = 139
        Me.box_CRunit.TabStop = False
        Me.box_CRunit.Visible = False
        '
        'ud_CRcondfloor
        '
        Me.ud_CRcondfloor.DecimalPlaces = 3
        Me.ud_CRcondfloor.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ud_CRcondfloor.Location = New System.Drawing.Point(195, 285)
        Me.ud_CRcondfloor.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.ud_CRcondfloor.Name = "ud_CRcondfloor"
        Me.ud_CRcondfloor.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRcondfloor.TabIndex = 138
        Me.ud_CRcondfloor.TabStop = False
        Me.ud_CRcondfloor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRcondfloor.Value = New Decimal(New Integer() {23, 0, 0, 196608})
        Me.ud_CRcondfloor.Visible = False
        '
        'ud_CRcondceil
        '
        Me.ud_CRcondceil.DecimalPlaces = 3
        Me.ud_CRcondceil.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ud_CRcondceil.Location = New System.Drawing.Point(195, 259)
        Me.ud_CRcondceil.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.ud_CRcondceil.Name = "ud_CRcondceil"
        Me.ud_CRcondceil.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRcondceil.TabIndex = 137
        Me.ud_CRcondceil.TabStop = False
        Me.ud_CRcondceil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRcondceil.Value = New Decimal(New Integer() {23, 0, 0, 196608})
        Me.ud_CRcondceil.Visible = False
        '
        'ud_CRcondwall
        '
        Me.ud_CRcondwall.DecimalPlaces = 3
        Me.ud_CRcondwall.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ud_CRcondwall.Location = New System.Drawing.Point(195, 232)
        Me.ud_CRcondwall.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.ud_CRcondwall.Name = "ud_CRcondwall"
        Me.ud_CRcondwall.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRcondwall.TabIndex = 136
        Me.ud_CRcondwall.TabStop = False
        Me.ud_CRcondwall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRcondwall.Value = New Decimal(New Integer() {23, 0, 0, 196608})
        Me.ud_CRcondwall.Visible = False
        '
        'lbl_CRthickfloor_UM
        '
        Me.lbl_CRthickfloor_UM.AutoSize = True
        Me.lbl_CRthickfloor_UM.Location = New System.Drawing.Point(140, 287)
        Me.lbl_CRthickfloor_UM.Name = "lbl_CRthickfloor_UM"
        Me.lbl_CRthickfloor_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRthickfloor_UM.TabIndex = 135
        Me.lbl_CRthickfloor_UM.Text = "m"
        '
        'ud_CRthickfloor
        '
        Me.ud_CRthickfloor.DecimalPlaces = 3
        Me.ud_CRthickfloor.Location = New System.Drawing.Point(80, 285)
        Me.ud_CRthickfloor.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRthickfloor.Name = "ud_CRthickfloor"
        Me.ud_CRthickfloor.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRthickfloor.TabIndex = 134
        Me.ud_CRthickfloor.TabStop = False
        Me.ud_CRthickfloor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRthickfloor.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lbl_CRthickceil_UM
        '
        Me.lbl_CRthickceil_UM.AutoSize = True
        Me.lbl_CRthickceil_UM.Location = New System.Drawing.Point(140, 261)
        Me.lbl_CRthickceil_UM.Name = "lbl_CRthickceil_UM"
        Me.lbl_CRthickceil_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRthickceil_UM.TabIndex = 133
        Me.lbl_CRthickceil_UM.Text = "m"
        '
        'ud_CRthickceil
        '
        Me.ud_CRthickceil.DecimalPlaces = 3
        Me.ud_CRthickceil.Location = New System.Drawing.Point(80, 259)
        Me.ud_CRthickceil.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRthickceil.Name = "ud_CRthickceil"
        Me.ud_CRthickceil.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRthickceil.TabIndex = 132
        Me.ud_CRthickceil.TabStop = False
        Me.ud_CRthickceil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRthickceil.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lbl_CRthickwall_UM
        '
        Me.lbl_CRthickwall_UM.AutoSize = True
        Me.lbl_CRthickwall_UM.Location = New System.Drawing.Point(140, 234)
        Me.lbl_CRthickwall_UM.Name = "lbl_CRthickwall_UM"
        Me.lbl_CRthickwall_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRthickwall_UM.TabIndex = 131
        Me.lbl_CRthickwall_UM.Text = "m"
        '
        'ud_CRthickwall
        '
        Me.ud_CRthickwall.DecimalPlaces = 3
        Me.ud_CRthickwall.Location = New System.Drawing.Point(80, 232)
        Me.ud_CRthickwall.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRthickwall.Name = "ud_CRthickwall"
        Me.ud_CRthickwall.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRthickwall.TabIndex = 130
        Me.ud_CRthickwall.TabStop = False
        Me.ud_CRthickwall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRthickwall.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lbl_CRthickcustom
        '
        Me.lbl_CRthickcustom.AutoSize = True
        Me.lbl_CRthickcustom.Location = New System.Drawing.Point(77, 206)
        Me.lbl_CRthickcustom.Name = "lbl_CRthickcustom"
        Me.lbl_CRthickcustom.Size = New System.Drawing.Size(56, 13)
        Me.lbl_CRthickcustom.TabIndex = 128
        Me.lbl_CRthickcustom.Text = "Thickness"
        '
        'lbl_CRfloor
        '
        Me.lbl_CRfloor.AutoSize = True
        Me.lbl_CRfloor.Location = New System.Drawing.Point(10, 287)
        Me.lbl_CRfloor.Name = "lbl_CRfloor"
        Me.lbl_CRfloor.Size = New System.Drawing.Size(33, 13)
        Me.lbl_CRfloor.TabIndex = 127
        Me.lbl_CRfloor.Text = "Floor:"
        '
        'lbl_CRceiling
        '
        Me.lbl_CRceiling.AutoSize = True
        Me.lbl_CRceiling.Location = New System.Drawing.Point(10, 261)
        Me.lbl_CRceiling.Name = "lbl_CRceiling"
        Me.lbl_CRceiling.Size = New System.Drawing.Size(41, 13)
        Me.lbl_CRceiling.TabIndex = 126
        Me.lbl_CRceiling.Text = "Ceiling:"
        '
        'lbl_CRwalls
        '
        Me.lbl_CRwalls.AutoSize = True
        Me.lbl_CRwalls.Location = New System.Drawing.Point(10, 234)
        Me.lbl_CRwalls.Name = "lbl_CRwalls"
        Me.lbl_CRwalls.Size = New System.Drawing.Size(36, 13)
        Me.lbl_CRwalls.TabIndex = 125
        Me.lbl_CRwalls.Text = "Walls:"
        '
        'opt_CRstandard
        '
        Me.opt_CRstandard.AutoSize = True
        Me.opt_CRstandard.Checked = True
        Me.opt_CRstandard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_CRstandard.Location = New System.Drawing.Point(66, 178)
        Me.opt_CRstandard.Name = "opt_CRstandard"
        Me.opt_CRstandard.Size = New System.Drawing.Size(68, 17)
        Me.opt_CRstandard.TabIndex = 123
        Me.opt_CRstandard.TabStop = True
        Me.opt_CRstandard.Text = "Standard"
        Me.opt_CRstandard.UseVisualStyleBackColor = True
        '
        'opt_CRcustom
        '
        Me.opt_CRcustom.AutoSize = True
        Me.opt_CRcustom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_CRcustom.Location = New System.Drawing.Point(136, 178)
        Me.opt_CRcustom.Name = "opt_CRcustom"
        Me.opt_CRcustom.Size = New System.Drawing.Size(60, 17)
        Me.opt_CRcustom.TabIndex = 124
        Me.opt_CRcustom.Text = "Custom"
        Me.opt_CRcustom.UseVisualStyleBackColor = True
        '
        'box_CRmaterial
        '
        Me.box_CRmaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRmaterial.FormattingEnabled = True
        Me.box_CRmaterial.Items.AddRange(New Object() {"Polyurethane (PUR)", "Polyisocyanurate (PIR)", "Polystyrene (EPS)", "Polystyrene (XPS)", "Glass fiber", "Mineral wool"})
        Me.box_CRmaterial.Location = New System.Drawing.Point(195, 231)
        Me.box_CRmaterial.Name = "box_CRmaterial"
        Me.box_CRmaterial.Size = New System.Drawing.Size(132, 21)
        Me.box_CRmaterial.TabIndex = 119
        Me.box_CRmaterial.TabStop = False
        '
        'lbl_CRmaterial
        '
        Me.lbl_CRmaterial.AutoSize = True
        Me.lbl_CRmaterial.Location = New System.Drawing.Point(192, 206)
        Me.lbl_CRmaterial.Name = "lbl_CRmaterial"
        Me.lbl_CRmaterial.Size = New System.Drawing.Size(44, 13)
        Me.lbl_CRmaterial.TabIndex = 118
        Me.lbl_CRmaterial.Text = "Material"
        '
        'cmd_delmaterial
        '
        Me.cmd_delmaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_delmaterial.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_delmaterial.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_delmaterial.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_delmaterial.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_delmaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_delmaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmd_delmaterial.ForeColor = System.Drawing.Color.White
        Me.cmd_delmaterial.Location = New System.Drawing.Point(400, 141)
        Me.cmd_delmaterial.Name = "cmd_delmaterial"
        Me.cmd_delmaterial.Size = New System.Drawing.Size(53, 23)
        Me.cmd_delmaterial.TabIndex = 117
        Me.cmd_delmaterial.Text = "Delete"
        Me.cmd_delmaterial.UseVisualStyleBackColor = False
        Me.cmd_delmaterial.Visible = False
        '
        'cmd_addmaterial
        '
        Me.cmd_addmaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_addmaterial.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_addmaterial.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_addmaterial.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_addmaterial.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_addmaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_addmaterial.ForeColor = System.Drawing.Color.White
        Me.cmd_addmaterial.Location = New System.Drawing.Point(343, 141)
        Me.cmd_addmaterial.Name = "cmd_addmaterial"
        Me.cmd_addmaterial.Size = New System.Drawing.Size(53, 23)
        Me.cmd_addmaterial.TabIndex = 115
        Me.cmd_addmaterial.Text = "Add"
        Me.cmd_addmaterial.UseVisualStyleBackColor = False
        Me.cmd_addmaterial.Visible = False
        '
        'lbl_CRinsmaterial
        '
        Me.lbl_CRinsmaterial.AutoSize = True
        Me.lbl_CRinsmaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRinsmaterial.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRinsmaterial.Location = New System.Drawing.Point(10, 125)
        Me.lbl_CRinsmaterial.Name = "lbl_CRinsmaterial"
        Me.lbl_CRinsmaterial.Size = New System.Drawing.Size(134, 15)
        Me.lbl_CRinsmaterial.TabIndex = 114
        Me.lbl_CRinsmaterial.Text = "Insulating Materials"
        '
        'lbl_CRbelowtemp_UM
        '
        Me.lbl_CRbelowtemp_UM.AutoSize = True
        Me.lbl_CRbelowtemp_UM.Location = New System.Drawing.Point(192, 90)
        Me.lbl_CRbelowtemp_UM.Name = "lbl_CRbelowtemp_UM"
        Me.lbl_CRbelowtemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRbelowtemp_UM.TabIndex = 113
        Me.lbl_CRbelowtemp_UM.Text = "°C"
        '
        'ud_CRbelowtemp
        '
        Me.ud_CRbelowtemp.DecimalPlaces = 3
        Me.ud_CRbelowtemp.Location = New System.Drawing.Point(123, 88)
        Me.ud_CRbelowtemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_CRbelowtemp.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_CRbelowtemp.Name = "ud_CRbelowtemp"
        Me.ud_CRbelowtemp.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRbelowtemp.TabIndex = 112
        Me.ud_CRbelowtemp.TabStop = False
        Me.ud_CRbelowtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRbelowtemp.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRbelowtemp
        '
        Me.lbl_CRbelowtemp.AutoSize = True
        Me.lbl_CRbelowtemp.Location = New System.Drawing.Point(10, 90)
        Me.lbl_CRbelowtemp.Name = "lbl_CRbelowtemp"
        Me.lbl_CRbelowtemp.Size = New System.Drawing.Size(94, 13)
        Me.lbl_CRbelowtemp.TabIndex = 111
        Me.lbl_CRbelowtemp.Text = "Temp. below floor:"
        '
        'ck_CRfloorins
        '
        Me.ck_CRfloorins.AutoSize = True
        Me.ck_CRfloorins.Checked = True
        Me.ck_CRfloorins.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_CRfloorins.Location = New System.Drawing.Point(13, 151)
        Me.ck_CRfloorins.Name = "ck_CRfloorins"
        Me.ck_CRfloorins.Size = New System.Drawing.Size(96, 17)
        Me.ck_CRfloorins.TabIndex = 110
        Me.ck_CRfloorins.Text = "Floor insulation"
        Me.ck_CRfloorins.UseVisualStyleBackColor = True
        '
        'box_CRventilation
        '
        Me.box_CRventilation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRventilation.FormattingEnabled = True
        Me.box_CRventilation.Items.AddRange(New Object() {"Still air", "Ventilated"})
        Me.box_CRventilation.Location = New System.Drawing.Point(123, 37)
        Me.box_CRventilation.Name = "box_CRventilation"
        Me.box_CRventilation.Size = New System.Drawing.Size(87, 21)
        Me.box_CRventilation.TabIndex = 109
        Me.box_CRventilation.TabStop = False
        '
        'lbl_CRsurrtemp_UM
        '
        Me.lbl_CRsurrtemp_UM.AutoSize = True
        Me.lbl_CRsurrtemp_UM.Location = New System.Drawing.Point(192, 65)
        Me.lbl_CRsurrtemp_UM.Name = "lbl_CRsurrtemp_UM"
        Me.lbl_CRsurrtemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRsurrtemp_UM.TabIndex = 108
        Me.lbl_CRsurrtemp_UM.Text = "°C"
        '
        'ud_CRsurrtemp
        '
        Me.ud_CRsurrtemp.DecimalPlaces = 3
        Me.ud_CRsurrtemp.Location = New System.Drawing.Point(123, 63)
        Me.ud_CRsurrtemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_CRsurrtemp.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_CRsurrtemp.Name = "ud_CRsurrtemp"
        Me.ud_CRsurrtemp.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRsurrtemp.TabIndex = 107
        Me.ud_CRsurrtemp.TabStop = False
        Me.ud_CRsurrtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRsurrtemp.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lbl_CRventilation
        '
        Me.lbl_CRventilation.AutoSize = True
        Me.lbl_CRventilation.Location = New System.Drawing.Point(10, 40)
        Me.lbl_CRventilation.Name = "lbl_CRventilation"
        Me.lbl_CRventilation.Size = New System.Drawing.Size(59, 13)
        Me.lbl_CRventilation.TabIndex = 106
        Me.lbl_CRventilation.Text = "Ventilation:"
        '
        'lbl_CRsurrtemp
        '
        Me.lbl_CRsurrtemp.AutoSize = True
        Me.lbl_CRsurrtemp.Location = New System.Drawing.Point(10, 65)
        Me.lbl_CRsurrtemp.Name = "lbl_CRsurrtemp"
        Me.lbl_CRsurrtemp.Size = New System.Drawing.Size(70, 13)
        Me.lbl_CRsurrtemp.TabIndex = 105
        Me.lbl_CRsurrtemp.Text = "Temperature:"
        '
        'lbl_CRsurrcond
        '
        Me.lbl_CRsurrcond.AutoSize = True
        Me.lbl_CRsurrcond.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRsurrcond.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRsurrcond.Location = New System.Drawing.Point(10, 11)
        Me.lbl_CRsurrcond.Name = "lbl_CRsurrcond"
        Me.lbl_CRsurrcond.Size = New System.Drawing.Size(165, 15)
        Me.lbl_CRsurrcond.TabIndex = 104
        Me.lbl_CRsurrcond.Text = "Surroundings Conditions"
        '
        'lbl_CRthick
        '
        Me.lbl_CRthick.AutoSize = True
        Me.lbl_CRthick.Location = New System.Drawing.Point(196, 146)
        Me.lbl_CRthick.Name = "lbl_CRthick"
        Me.lbl_CRthick.Size = New System.Drawing.Size(59, 13)
        Me.lbl_CRthick.TabIndex = 120
        Me.lbl_CRthick.Text = "Thickness:"
        Me.lbl_CRthick.Visible = False
        '
        'ud_CRthick
        '
        Me.ud_CRthick.DecimalPlaces = 3
        Me.ud_CRthick.Location = New System.Drawing.Point(257, 142)
        Me.ud_CRthick.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRthick.Name = "ud_CRthick"
        Me.ud_CRthick.Size = New System.Drawing.Size(60, 20)
        Me.ud_CRthick.TabIndex = 121
        Me.ud_CRthick.TabStop = False
        Me.ud_CRthick.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRthick.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ud_CRthick.Visible = False
        '
        'lbl_CRthick_UM
        '
        Me.lbl_CRthick_UM.AutoSize = True
        Me.lbl_CRthick_UM.Location = New System.Drawing.Point(317, 145)
        Me.lbl_CRthick_UM.Name = "lbl_CRthick_UM"
        Me.lbl_CRthick_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRthick_UM.TabIndex = 122
        Me.lbl_CRthick_UM.Text = "m"
        Me.lbl_CRthick_UM.Visible = False
        '
        'lbl_CRconductivity
        '
        Me.lbl_CRconductivity.AutoSize = True
        Me.lbl_CRconductivity.Location = New System.Drawing.Point(192, 206)
        Me.lbl_CRconductivity.Name = "lbl_CRconductivity"
        Me.lbl_CRconductivity.Size = New System.Drawing.Size(65, 13)
        Me.lbl_CRconductivity.TabIndex = 129
        Me.lbl_CRconductivity.Text = "Conductivity"
        Me.lbl_CRconductivity.Visible = False
        '
        'tblmaterials
        '
        Me.tblmaterials.AllowUserToAddRows = False
        Me.tblmaterials.AllowUserToDeleteRows = False
        Me.tblmaterials.AllowUserToResizeColumns = False
        Me.tblmaterials.AllowUserToResizeRows = False
        Me.tblmaterials.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tblmaterials.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tblmaterials.BackgroundColor = System.Drawing.Color.White
        Me.tblmaterials.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblmaterials.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.tblmaterials.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblmaterials.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.tblmaterials.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tblmaterials.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CRm1, Me.CRm2, Me.CRm3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblmaterials.DefaultCellStyle = DataGridViewCellStyle2
        Me.tblmaterials.EnableHeadersVisualStyles = False
        Me.tblmaterials.GridColor = System.Drawing.Color.SteelBlue
        Me.tblmaterials.Location = New System.Drawing.Point(13, 170)
        Me.tblmaterials.MultiSelect = False
        Me.tblmaterials.Name = "tblmaterials"
        Me.tblmaterials.ReadOnly = True
        Me.tblmaterials.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblmaterials.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.tblmaterials.RowHeadersVisible = False
        Me.tblmaterials.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblmaterials.RowTemplate.ReadOnly = True
        Me.tblmaterials.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblmaterials.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblmaterials.Size = New System.Drawing.Size(440, 146)
        Me.tblmaterials.TabIndex = 116
        Me.tblmaterials.Visible = False
        '
        'CRm1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CRm1.DefaultCellStyle = DataGridViewCellStyle4
        Me.CRm1.FillWeight = 40.0!
        Me.CRm1.HeaderText = "Layers"
        Me.CRm1.Name = "CRm1"
        Me.CRm1.ReadOnly = True
        Me.CRm1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CRm2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CRm2.DefaultCellStyle = DataGridViewCellStyle5
        Me.CRm2.FillWeight = 70.0!
        Me.CRm2.HeaderText = "Material"
        Me.CRm2.Name = "CRm2"
        Me.CRm2.ReadOnly = True
        Me.CRm2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CRm3
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CRm3.DefaultCellStyle = DataGridViewCellStyle6
        Me.CRm3.FillWeight = 40.0!
        Me.CRm3.HeaderText = "Thickness" & Global.Microsoft.VisualBasic.ChrW(13) & "[m]"
        Me.CRm3.Name = "CRm3"
        Me.CRm3.ReadOnly = True
        Me.CRm3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tabCRairexchange
        '
        Me.tabCRairexchange.Controls.Add(Me.pBox_CRinfoairtemp)
        Me.tabCRairexchange.Controls.Add(Me.pBox_CRinfoopenings)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRdooropen)
        Me.tabCRairexchange.Controls.Add(Me.ud_CRnopenings)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRnopenings)
        Me.tabCRairexchange.Controls.Add(Me.box_CRopenings)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRfrequencyop)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRairrelhum_UM)
        Me.tabCRairexchange.Controls.Add(Me.ud_CRairrelhum)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRairtemp_UM)
        Me.tabCRairexchange.Controls.Add(Me.ud_CRairtemp)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRairrelhum)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRairtemp)
        Me.tabCRairexchange.Controls.Add(Me.lbl_CRaircond)
        Me.tabCRairexchange.Location = New System.Drawing.Point(4, 22)
        Me.tabCRairexchange.Name = "tabCRairexchange"
        Me.tabCRairexchange.Size = New System.Drawing.Size(467, 324)
        Me.tabCRairexchange.TabIndex = 2
        Me.tabCRairexchange.Text = "Infiltration"
        Me.tabCRairexchange.UseVisualStyleBackColor = True
        '
        'pBox_CRinfoairtemp
        '
        Me.pBox_CRinfoairtemp.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfoairtemp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfoairtemp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfoairtemp.ErrorImage = CType(resources.GetObject("pBox_CRinfoairtemp.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfoairtemp.Image = CType(resources.GetObject("pBox_CRinfoairtemp.Image"), System.Drawing.Image)
        Me.pBox_CRinfoairtemp.InitialImage = CType(resources.GetObject("pBox_CRinfoairtemp.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfoairtemp.Location = New System.Drawing.Point(163, 9)
        Me.pBox_CRinfoairtemp.Name = "pBox_CRinfoairtemp"
        Me.pBox_CRinfoairtemp.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfoairtemp.TabIndex = 166
        Me.pBox_CRinfoairtemp.TabStop = False
        '
        'pBox_CRinfoopenings
        '
        Me.pBox_CRinfoopenings.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfoopenings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfoopenings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfoopenings.ErrorImage = CType(resources.GetObject("pBox_CRinfoopenings.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfoopenings.Image = CType(resources.GetObject("pBox_CRinfoopenings.Image"), System.Drawing.Image)
        Me.pBox_CRinfoopenings.InitialImage = CType(resources.GetObject("pBox_CRinfoopenings.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfoopenings.Location = New System.Drawing.Point(345, 9)
        Me.pBox_CRinfoopenings.Name = "pBox_CRinfoopenings"
        Me.pBox_CRinfoopenings.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfoopenings.TabIndex = 165
        Me.pBox_CRinfoopenings.TabStop = False
        '
        'lbl_CRdooropen
        '
        Me.lbl_CRdooropen.AutoSize = True
        Me.lbl_CRdooropen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRdooropen.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRdooropen.Location = New System.Drawing.Point(240, 11)
        Me.lbl_CRdooropen.Name = "lbl_CRdooropen"
        Me.lbl_CRdooropen.Size = New System.Drawing.Size(103, 15)
        Me.lbl_CRdooropen.TabIndex = 145
        Me.lbl_CRdooropen.Text = "Door Openings"
        '
        'ud_CRnopenings
        '
        Me.ud_CRnopenings.DecimalPlaces = 2
        Me.ud_CRnopenings.Enabled = False
        Me.ud_CRnopenings.Location = New System.Drawing.Point(363, 63)
        Me.ud_CRnopenings.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRnopenings.Name = "ud_CRnopenings"
        Me.ud_CRnopenings.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRnopenings.TabIndex = 144
        Me.ud_CRnopenings.TabStop = False
        Me.ud_CRnopenings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRnopenings.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_CRnopenings
        '
        Me.lbl_CRnopenings.AutoSize = True
        Me.lbl_CRnopenings.Location = New System.Drawing.Point(240, 65)
        Me.lbl_CRnopenings.Name = "lbl_CRnopenings"
        Me.lbl_CRnopenings.Size = New System.Drawing.Size(102, 13)
        Me.lbl_CRnopenings.TabIndex = 143
        Me.lbl_CRnopenings.Text = "n° of daily openings:"
        '
        'box_CRopenings
        '
        Me.box_CRopenings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRopenings.FormattingEnabled = True
        Me.box_CRopenings.Items.AddRange(New Object() {"Frequent", "Regular", "Rare", "Custom"})
        Me.box_CRopenings.Location = New System.Drawing.Point(363, 35)
        Me.box_CRopenings.Name = "box_CRopenings"
        Me.box_CRopenings.Size = New System.Drawing.Size(69, 21)
        Me.box_CRopenings.TabIndex = 129
        Me.box_CRopenings.TabStop = False
        '
        'lbl_CRfrequencyop
        '
        Me.lbl_CRfrequencyop.AutoSize = True
        Me.lbl_CRfrequencyop.Location = New System.Drawing.Point(240, 38)
        Me.lbl_CRfrequencyop.Name = "lbl_CRfrequencyop"
        Me.lbl_CRfrequencyop.Size = New System.Drawing.Size(60, 13)
        Me.lbl_CRfrequencyop.TabIndex = 128
        Me.lbl_CRfrequencyop.Text = "Frequency:"
        '
        'lbl_CRairrelhum_UM
        '
        Me.lbl_CRairrelhum_UM.AutoSize = True
        Me.lbl_CRairrelhum_UM.Location = New System.Drawing.Point(173, 65)
        Me.lbl_CRairrelhum_UM.Name = "lbl_CRairrelhum_UM"
        Me.lbl_CRairrelhum_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRairrelhum_UM.TabIndex = 117
        Me.lbl_CRairrelhum_UM.Text = "%"
        '
        'ud_CRairrelhum
        '
        Me.ud_CRairrelhum.DecimalPlaces = 2
        Me.ud_CRairrelhum.Location = New System.Drawing.Point(104, 63)
        Me.ud_CRairrelhum.Name = "ud_CRairrelhum"
        Me.ud_CRairrelhum.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRairrelhum.TabIndex = 116
        Me.ud_CRairrelhum.TabStop = False
        Me.ud_CRairrelhum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRairrelhum.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'lbl_CRairtemp_UM
        '
        Me.lbl_CRairtemp_UM.AutoSize = True
        Me.lbl_CRairtemp_UM.Location = New System.Drawing.Point(173, 40)
        Me.lbl_CRairtemp_UM.Name = "lbl_CRairtemp_UM"
        Me.lbl_CRairtemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRairtemp_UM.TabIndex = 115
        Me.lbl_CRairtemp_UM.Text = "°C"
        '
        'ud_CRairtemp
        '
        Me.ud_CRairtemp.DecimalPlaces = 3
        Me.ud_CRairtemp.Location = New System.Drawing.Point(104, 38)
        Me.ud_CRairtemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_CRairtemp.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_CRairtemp.Name = "ud_CRairtemp"
        Me.ud_CRairtemp.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRairtemp.TabIndex = 114
        Me.ud_CRairtemp.TabStop = False
        Me.ud_CRairtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRairtemp.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lbl_CRairrelhum
        '
        Me.lbl_CRairrelhum.AutoSize = True
        Me.lbl_CRairrelhum.Location = New System.Drawing.Point(10, 65)
        Me.lbl_CRairrelhum.Name = "lbl_CRairrelhum"
        Me.lbl_CRairrelhum.Size = New System.Drawing.Size(72, 13)
        Me.lbl_CRairrelhum.TabIndex = 113
        Me.lbl_CRairrelhum.Text = "Rel. Humidity:"
        '
        'lbl_CRairtemp
        '
        Me.lbl_CRairtemp.AutoSize = True
        Me.lbl_CRairtemp.Location = New System.Drawing.Point(10, 40)
        Me.lbl_CRairtemp.Name = "lbl_CRairtemp"
        Me.lbl_CRairtemp.Size = New System.Drawing.Size(70, 13)
        Me.lbl_CRairtemp.TabIndex = 112
        Me.lbl_CRairtemp.Text = "Temperature:"
        '
        'lbl_CRaircond
        '
        Me.lbl_CRaircond.AutoSize = True
        Me.lbl_CRaircond.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRaircond.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRaircond.Location = New System.Drawing.Point(10, 11)
        Me.lbl_CRaircond.Name = "lbl_CRaircond"
        Me.lbl_CRaircond.Size = New System.Drawing.Size(151, 15)
        Me.lbl_CRaircond.TabIndex = 111
        Me.lbl_CRaircond.Text = "Outdoor Air Conditions"
        '
        'tabCRproducts
        '
        Me.tabCRproducts.Controls.Add(Me.pBox_CRinfoAddDel)
        Me.tabCRproducts.Controls.Add(Me.ud_CRroomusage)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRroomusage_UM)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRroomusage)
        Me.tabCRproducts.Controls.Add(Me.pBox_CRinfoproduct)
        Me.tabCRproducts.Controls.Add(Me.pBox_CRinfostorage)
        Me.tabCRproducts.Controls.Add(Me.txt_CRmaxstock)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRmaxstock_UM)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRmaxstock)
        Me.tabCRproducts.Controls.Add(Me.Label6)
        Me.tabCRproducts.Controls.Add(Me.Label5)
        Me.tabCRproducts.Controls.Add(Me.Label4)
        Me.tabCRproducts.Controls.Add(Me.lbl_prodselection)
        Me.tabCRproducts.Controls.Add(Me.txt_CRmaxtemp)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRmaxtemp_UM)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRmaxtemp)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRcooltime_UM)
        Me.tabCRproducts.Controls.Add(Me.ud_CRcooltime)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRcooltime)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodreplace_UM)
        Me.tabCRproducts.Controls.Add(Me.ud_CRprodreplace)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodreplace)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodstock_UM)
        Me.tabCRproducts.Controls.Add(Me.ud_CRprodstock)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodstock)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRstorereq)
        Me.tabCRproducts.Controls.Add(Me.txt_CRrelhum)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRrelhum_UM)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRrelhum)
        Me.tabCRproducts.Controls.Add(Me.txt_CRmintemp)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRmintemp_UM)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRmintemp)
        Me.tabCRproducts.Controls.Add(Me.box_CRprodtype)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodtype)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodtemp_UM)
        Me.tabCRproducts.Controls.Add(Me.ud_CRprodtemp)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprodtemp)
        Me.tabCRproducts.Controls.Add(Me.box_CRprod)
        Me.tabCRproducts.Controls.Add(Me.lbl_CRprod)
        Me.tabCRproducts.Controls.Add(Me.cmd_delproduct)
        Me.tabCRproducts.Controls.Add(Me.tblproducts)
        Me.tabCRproducts.Controls.Add(Me.cmd_addproduct)
        Me.tabCRproducts.Location = New System.Drawing.Point(4, 22)
        Me.tabCRproducts.Name = "tabCRproducts"
        Me.tabCRproducts.Size = New System.Drawing.Size(467, 324)
        Me.tabCRproducts.TabIndex = 3
        Me.tabCRproducts.Text = "Products"
        Me.tabCRproducts.UseVisualStyleBackColor = True
        '
        'pBox_CRinfoAddDel
        '
        Me.pBox_CRinfoAddDel.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfoAddDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfoAddDel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfoAddDel.ErrorImage = CType(resources.GetObject("pBox_CRinfoAddDel.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfoAddDel.Image = CType(resources.GetObject("pBox_CRinfoAddDel.Image"), System.Drawing.Image)
        Me.pBox_CRinfoAddDel.InitialImage = CType(resources.GetObject("pBox_CRinfoAddDel.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfoAddDel.Location = New System.Drawing.Point(314, 174)
        Me.pBox_CRinfoAddDel.Name = "pBox_CRinfoAddDel"
        Me.pBox_CRinfoAddDel.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfoAddDel.TabIndex = 167
        Me.pBox_CRinfoAddDel.TabStop = False
        '
        'ud_CRroomusage
        '
        Me.ud_CRroomusage.Location = New System.Drawing.Point(392, 144)
        Me.ud_CRroomusage.Name = "ud_CRroomusage"
        Me.ud_CRroomusage.Size = New System.Drawing.Size(44, 20)
        Me.ud_CRroomusage.TabIndex = 166
        Me.ud_CRroomusage.TabStop = False
        Me.ud_CRroomusage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRroomusage.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'lbl_CRroomusage_UM
        '
        Me.lbl_CRroomusage_UM.AutoSize = True
        Me.lbl_CRroomusage_UM.Location = New System.Drawing.Point(437, 146)
        Me.lbl_CRroomusage_UM.Name = "lbl_CRroomusage_UM"
        Me.lbl_CRroomusage_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRroomusage_UM.TabIndex = 165
        Me.lbl_CRroomusage_UM.Text = "%"
        '
        'lbl_CRroomusage
        '
        Me.lbl_CRroomusage.AutoSize = True
        Me.lbl_CRroomusage.Location = New System.Drawing.Point(261, 147)
        Me.lbl_CRroomusage.Name = "lbl_CRroomusage"
        Me.lbl_CRroomusage.Size = New System.Drawing.Size(94, 13)
        Me.lbl_CRroomusage.TabIndex = 164
        Me.lbl_CRroomusage.Text = "Room occupation:"
        '
        'pBox_CRinfoproduct
        '
        Me.pBox_CRinfoproduct.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfoproduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfoproduct.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfoproduct.ErrorImage = CType(resources.GetObject("pBox_CRinfoproduct.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfoproduct.Image = CType(resources.GetObject("pBox_CRinfoproduct.Image"), System.Drawing.Image)
        Me.pBox_CRinfoproduct.InitialImage = CType(resources.GetObject("pBox_CRinfoproduct.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfoproduct.Location = New System.Drawing.Point(132, 8)
        Me.pBox_CRinfoproduct.Name = "pBox_CRinfoproduct"
        Me.pBox_CRinfoproduct.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfoproduct.TabIndex = 163
        Me.pBox_CRinfoproduct.TabStop = False
        '
        'pBox_CRinfostorage
        '
        Me.pBox_CRinfostorage.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfostorage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfostorage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfostorage.ErrorImage = CType(resources.GetObject("pBox_CRinfostorage.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfostorage.Image = CType(resources.GetObject("pBox_CRinfostorage.Image"), System.Drawing.Image)
        Me.pBox_CRinfostorage.InitialImage = CType(resources.GetObject("pBox_CRinfostorage.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfostorage.Location = New System.Drawing.Point(413, 8)
        Me.pBox_CRinfostorage.Name = "pBox_CRinfostorage"
        Me.pBox_CRinfostorage.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfostorage.TabIndex = 162
        Me.pBox_CRinfostorage.TabStop = False
        '
        'txt_CRmaxstock
        '
        Me.txt_CRmaxstock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRmaxstock.Location = New System.Drawing.Point(392, 117)
        Me.txt_CRmaxstock.Name = "txt_CRmaxstock"
        Me.txt_CRmaxstock.ReadOnly = True
        Me.txt_CRmaxstock.Size = New System.Drawing.Size(44, 20)
        Me.txt_CRmaxstock.TabIndex = 161
        Me.txt_CRmaxstock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRmaxstock_UM
        '
        Me.lbl_CRmaxstock_UM.AutoSize = True
        Me.lbl_CRmaxstock_UM.Location = New System.Drawing.Point(437, 120)
        Me.lbl_CRmaxstock_UM.Name = "lbl_CRmaxstock_UM"
        Me.lbl_CRmaxstock_UM.Size = New System.Drawing.Size(19, 13)
        Me.lbl_CRmaxstock_UM.TabIndex = 160
        Me.lbl_CRmaxstock_UM.Text = "kg"
        '
        'lbl_CRmaxstock
        '
        Me.lbl_CRmaxstock.AutoSize = True
        Me.lbl_CRmaxstock.Location = New System.Drawing.Point(261, 120)
        Me.lbl_CRmaxstock.Name = "lbl_CRmaxstock"
        Me.lbl_CRmaxstock.Size = New System.Drawing.Size(106, 13)
        Me.lbl_CRmaxstock.TabIndex = 159
        Me.lbl_CRmaxstock.Text = "Max. Stock Quantity:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(211, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(185, 26)
        Me.Label6.TabIndex = 155
        Me.Label6.Text = "General Guidelines" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Storage requirements may be different" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(200, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 20)
        Me.Label5.TabIndex = 154
        Me.Label5.Text = "*"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(408, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 20)
        Me.Label4.TabIndex = 153
        Me.Label4.Text = "*"
        Me.Label4.Visible = False
        '
        'lbl_prodselection
        '
        Me.lbl_prodselection.AutoSize = True
        Me.lbl_prodselection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_prodselection.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_prodselection.Location = New System.Drawing.Point(10, 11)
        Me.lbl_prodselection.Name = "lbl_prodselection"
        Me.lbl_prodselection.Size = New System.Drawing.Size(120, 15)
        Me.lbl_prodselection.TabIndex = 152
        Me.lbl_prodselection.Text = "Product Selection"
        '
        'txt_CRmaxtemp
        '
        Me.txt_CRmaxtemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRmaxtemp.Location = New System.Drawing.Point(392, 63)
        Me.txt_CRmaxtemp.Name = "txt_CRmaxtemp"
        Me.txt_CRmaxtemp.ReadOnly = True
        Me.txt_CRmaxtemp.Size = New System.Drawing.Size(44, 20)
        Me.txt_CRmaxtemp.TabIndex = 151
        Me.txt_CRmaxtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRmaxtemp_UM
        '
        Me.lbl_CRmaxtemp_UM.AutoSize = True
        Me.lbl_CRmaxtemp_UM.Location = New System.Drawing.Point(437, 66)
        Me.lbl_CRmaxtemp_UM.Name = "lbl_CRmaxtemp_UM"
        Me.lbl_CRmaxtemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRmaxtemp_UM.TabIndex = 150
        Me.lbl_CRmaxtemp_UM.Text = "°C"
        '
        'lbl_CRmaxtemp
        '
        Me.lbl_CRmaxtemp.AutoSize = True
        Me.lbl_CRmaxtemp.Location = New System.Drawing.Point(261, 67)
        Me.lbl_CRmaxtemp.Name = "lbl_CRmaxtemp"
        Me.lbl_CRmaxtemp.Size = New System.Drawing.Size(113, 13)
        Me.lbl_CRmaxtemp.TabIndex = 149
        Me.lbl_CRmaxtemp.Text = "Maximum temperature:"
        '
        'lbl_CRcooltime_UM
        '
        Me.lbl_CRcooltime_UM.AutoSize = True
        Me.lbl_CRcooltime_UM.Location = New System.Drawing.Point(179, 172)
        Me.lbl_CRcooltime_UM.Name = "lbl_CRcooltime_UM"
        Me.lbl_CRcooltime_UM.Size = New System.Drawing.Size(13, 13)
        Me.lbl_CRcooltime_UM.TabIndex = 148
        Me.lbl_CRcooltime_UM.Text = "h"
        '
        'ud_CRcooltime
        '
        Me.ud_CRcooltime.DecimalPlaces = 2
        Me.ud_CRcooltime.Location = New System.Drawing.Point(108, 170)
        Me.ud_CRcooltime.Maximum = New Decimal(New Integer() {168, 0, 0, 0})
        Me.ud_CRcooltime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ud_CRcooltime.Name = "ud_CRcooltime"
        Me.ud_CRcooltime.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRcooltime.TabIndex = 147
        Me.ud_CRcooltime.TabStop = False
        Me.ud_CRcooltime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRcooltime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_CRcooltime
        '
        Me.lbl_CRcooltime.AutoSize = True
        Me.lbl_CRcooltime.Location = New System.Drawing.Point(10, 172)
        Me.lbl_CRcooltime.Name = "lbl_CRcooltime"
        Me.lbl_CRcooltime.Size = New System.Drawing.Size(67, 13)
        Me.lbl_CRcooltime.TabIndex = 146
        Me.lbl_CRcooltime.Text = "Cooling time:"
        '
        'lbl_CRprodreplace_UM
        '
        Me.lbl_CRprodreplace_UM.AutoSize = True
        Me.lbl_CRprodreplace_UM.Location = New System.Drawing.Point(179, 120)
        Me.lbl_CRprodreplace_UM.Name = "lbl_CRprodreplace_UM"
        Me.lbl_CRprodreplace_UM.Size = New System.Drawing.Size(41, 13)
        Me.lbl_CRprodreplace_UM.TabIndex = 145
        Me.lbl_CRprodreplace_UM.Text = "kg/day"
        '
        'ud_CRprodreplace
        '
        Me.ud_CRprodreplace.DecimalPlaces = 1
        Me.ud_CRprodreplace.Location = New System.Drawing.Point(108, 118)
        Me.ud_CRprodreplace.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRprodreplace.Name = "ud_CRprodreplace"
        Me.ud_CRprodreplace.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRprodreplace.TabIndex = 144
        Me.ud_CRprodreplace.TabStop = False
        Me.ud_CRprodreplace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRprodreplace.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lbl_CRprodreplace
        '
        Me.lbl_CRprodreplace.AutoSize = True
        Me.lbl_CRprodreplace.Location = New System.Drawing.Point(10, 120)
        Me.lbl_CRprodreplace.Name = "lbl_CRprodreplace"
        Me.lbl_CRprodreplace.Size = New System.Drawing.Size(93, 13)
        Me.lbl_CRprodreplace.TabIndex = 143
        Me.lbl_CRprodreplace.Text = "Quantity replaced:"
        '
        'lbl_CRprodstock_UM
        '
        Me.lbl_CRprodstock_UM.AutoSize = True
        Me.lbl_CRprodstock_UM.Location = New System.Drawing.Point(179, 94)
        Me.lbl_CRprodstock_UM.Name = "lbl_CRprodstock_UM"
        Me.lbl_CRprodstock_UM.Size = New System.Drawing.Size(19, 13)
        Me.lbl_CRprodstock_UM.TabIndex = 142
        Me.lbl_CRprodstock_UM.Text = "kg"
        '
        'ud_CRprodstock
        '
        Me.ud_CRprodstock.DecimalPlaces = 1
        Me.ud_CRprodstock.Location = New System.Drawing.Point(108, 92)
        Me.ud_CRprodstock.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRprodstock.Name = "ud_CRprodstock"
        Me.ud_CRprodstock.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRprodstock.TabIndex = 141
        Me.ud_CRprodstock.TabStop = False
        Me.ud_CRprodstock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRprodstock.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'lbl_CRprodstock
        '
        Me.lbl_CRprodstock.AutoSize = True
        Me.lbl_CRprodstock.Location = New System.Drawing.Point(10, 95)
        Me.lbl_CRprodstock.Name = "lbl_CRprodstock"
        Me.lbl_CRprodstock.Size = New System.Drawing.Size(80, 13)
        Me.lbl_CRprodstock.TabIndex = 140
        Me.lbl_CRprodstock.Text = "Stock Quantity:"
        '
        'lbl_CRstorereq
        '
        Me.lbl_CRstorereq.AutoSize = True
        Me.lbl_CRstorereq.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRstorereq.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRstorereq.Location = New System.Drawing.Point(261, 11)
        Me.lbl_CRstorereq.Name = "lbl_CRstorereq"
        Me.lbl_CRstorereq.Size = New System.Drawing.Size(151, 15)
        Me.lbl_CRstorereq.TabIndex = 139
        Me.lbl_CRstorereq.Text = "Storage Requirements"
        '
        'txt_CRrelhum
        '
        Me.txt_CRrelhum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRrelhum.Location = New System.Drawing.Point(392, 90)
        Me.txt_CRrelhum.Name = "txt_CRrelhum"
        Me.txt_CRrelhum.ReadOnly = True
        Me.txt_CRrelhum.Size = New System.Drawing.Size(44, 20)
        Me.txt_CRrelhum.TabIndex = 138
        Me.txt_CRrelhum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRrelhum_UM
        '
        Me.lbl_CRrelhum_UM.AutoSize = True
        Me.lbl_CRrelhum_UM.Location = New System.Drawing.Point(437, 93)
        Me.lbl_CRrelhum_UM.Name = "lbl_CRrelhum_UM"
        Me.lbl_CRrelhum_UM.Size = New System.Drawing.Size(15, 13)
        Me.lbl_CRrelhum_UM.TabIndex = 137
        Me.lbl_CRrelhum_UM.Text = "%"
        '
        'lbl_CRrelhum
        '
        Me.lbl_CRrelhum.AutoSize = True
        Me.lbl_CRrelhum.Location = New System.Drawing.Point(261, 94)
        Me.lbl_CRrelhum.Name = "lbl_CRrelhum"
        Me.lbl_CRrelhum.Size = New System.Drawing.Size(92, 13)
        Me.lbl_CRrelhum.TabIndex = 136
        Me.lbl_CRrelhum.Text = "Relative Humidity:"
        '
        'txt_CRmintemp
        '
        Me.txt_CRmintemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRmintemp.Location = New System.Drawing.Point(392, 36)
        Me.txt_CRmintemp.Name = "txt_CRmintemp"
        Me.txt_CRmintemp.ReadOnly = True
        Me.txt_CRmintemp.Size = New System.Drawing.Size(44, 20)
        Me.txt_CRmintemp.TabIndex = 135
        Me.txt_CRmintemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRmintemp_UM
        '
        Me.lbl_CRmintemp_UM.AutoSize = True
        Me.lbl_CRmintemp_UM.Location = New System.Drawing.Point(437, 40)
        Me.lbl_CRmintemp_UM.Name = "lbl_CRmintemp_UM"
        Me.lbl_CRmintemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRmintemp_UM.TabIndex = 134
        Me.lbl_CRmintemp_UM.Text = "°C"
        '
        'lbl_CRmintemp
        '
        Me.lbl_CRmintemp.AutoSize = True
        Me.lbl_CRmintemp.Location = New System.Drawing.Point(261, 40)
        Me.lbl_CRmintemp.Name = "lbl_CRmintemp"
        Me.lbl_CRmintemp.Size = New System.Drawing.Size(110, 13)
        Me.lbl_CRmintemp.TabIndex = 133
        Me.lbl_CRmintemp.Text = "Minimum temperature:"
        '
        'box_CRprodtype
        '
        Me.box_CRprodtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRprodtype.FormattingEnabled = True
        Me.box_CRprodtype.Items.AddRange(New Object() {"Vegetables", "Fruits", "Fish", "Meat", "Dairy", "Other", "Mean values"})
        Me.box_CRprodtype.Location = New System.Drawing.Point(108, 37)
        Me.box_CRprodtype.Name = "box_CRprodtype"
        Me.box_CRprodtype.Size = New System.Drawing.Size(112, 21)
        Me.box_CRprodtype.TabIndex = 132
        Me.box_CRprodtype.TabStop = False
        '
        'lbl_CRprodtype
        '
        Me.lbl_CRprodtype.AutoSize = True
        Me.lbl_CRprodtype.Location = New System.Drawing.Point(10, 41)
        Me.lbl_CRprodtype.Name = "lbl_CRprodtype"
        Me.lbl_CRprodtype.Size = New System.Drawing.Size(74, 13)
        Me.lbl_CRprodtype.TabIndex = 131
        Me.lbl_CRprodtype.Text = "Product Type:"
        '
        'lbl_CRprodtemp_UM
        '
        Me.lbl_CRprodtemp_UM.AutoSize = True
        Me.lbl_CRprodtemp_UM.Location = New System.Drawing.Point(179, 146)
        Me.lbl_CRprodtemp_UM.Name = "lbl_CRprodtemp_UM"
        Me.lbl_CRprodtemp_UM.Size = New System.Drawing.Size(18, 13)
        Me.lbl_CRprodtemp_UM.TabIndex = 130
        Me.lbl_CRprodtemp_UM.Text = "°C"
        '
        'ud_CRprodtemp
        '
        Me.ud_CRprodtemp.DecimalPlaces = 3
        Me.ud_CRprodtemp.Location = New System.Drawing.Point(108, 144)
        Me.ud_CRprodtemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ud_CRprodtemp.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.ud_CRprodtemp.Name = "ud_CRprodtemp"
        Me.ud_CRprodtemp.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRprodtemp.TabIndex = 129
        Me.ud_CRprodtemp.TabStop = False
        Me.ud_CRprodtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRprodtemp.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRprodtemp
        '
        Me.lbl_CRprodtemp.AutoSize = True
        Me.lbl_CRprodtemp.Location = New System.Drawing.Point(10, 147)
        Me.lbl_CRprodtemp.Name = "lbl_CRprodtemp"
        Me.lbl_CRprodtemp.Size = New System.Drawing.Size(93, 13)
        Me.lbl_CRprodtemp.TabIndex = 128
        Me.lbl_CRprodtemp.Text = "Inlet Temperature:"
        '
        'box_CRprod
        '
        Me.box_CRprod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRprod.FormattingEnabled = True
        Me.box_CRprod.Location = New System.Drawing.Point(108, 64)
        Me.box_CRprod.Name = "box_CRprod"
        Me.box_CRprod.Size = New System.Drawing.Size(112, 21)
        Me.box_CRprod.TabIndex = 127
        Me.box_CRprod.TabStop = False
        '
        'lbl_CRprod
        '
        Me.lbl_CRprod.AutoSize = True
        Me.lbl_CRprod.Location = New System.Drawing.Point(10, 70)
        Me.lbl_CRprod.Name = "lbl_CRprod"
        Me.lbl_CRprod.Size = New System.Drawing.Size(47, 13)
        Me.lbl_CRprod.TabIndex = 126
        Me.lbl_CRprod.Text = "Product:"
        '
        'cmd_delproduct
        '
        Me.cmd_delproduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_delproduct.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_delproduct.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_delproduct.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_delproduct.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_delproduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_delproduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmd_delproduct.ForeColor = System.Drawing.Color.White
        Me.cmd_delproduct.Location = New System.Drawing.Point(400, 174)
        Me.cmd_delproduct.Name = "cmd_delproduct"
        Me.cmd_delproduct.Size = New System.Drawing.Size(53, 23)
        Me.cmd_delproduct.TabIndex = 125
        Me.cmd_delproduct.Text = "Delete"
        Me.cmd_delproduct.UseVisualStyleBackColor = False
        '
        'tblproducts
        '
        Me.tblproducts.AllowUserToAddRows = False
        Me.tblproducts.AllowUserToDeleteRows = False
        Me.tblproducts.AllowUserToResizeColumns = False
        Me.tblproducts.AllowUserToResizeRows = False
        Me.tblproducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tblproducts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tblproducts.BackgroundColor = System.Drawing.Color.White
        Me.tblproducts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblproducts.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.tblproducts.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblproducts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.tblproducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tblproducts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CRp1, Me.CRp2, Me.CRp3, Me.CRp4, Me.CR4})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblproducts.DefaultCellStyle = DataGridViewCellStyle8
        Me.tblproducts.EnableHeadersVisualStyles = False
        Me.tblproducts.GridColor = System.Drawing.Color.SteelBlue
        Me.tblproducts.Location = New System.Drawing.Point(13, 203)
        Me.tblproducts.MultiSelect = False
        Me.tblproducts.Name = "tblproducts"
        Me.tblproducts.ReadOnly = True
        Me.tblproducts.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblproducts.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.tblproducts.RowHeadersVisible = False
        Me.tblproducts.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblproducts.RowTemplate.ReadOnly = True
        Me.tblproducts.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblproducts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblproducts.Size = New System.Drawing.Size(440, 115)
        Me.tblproducts.TabIndex = 124
        '
        'CRp1
        '
        Me.CRp1.FillWeight = 70.0!
        Me.CRp1.HeaderText = "Product"
        Me.CRp1.Name = "CRp1"
        Me.CRp1.ReadOnly = True
        Me.CRp1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CRp2
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CRp2.DefaultCellStyle = DataGridViewCellStyle10
        Me.CRp2.FillWeight = 60.0!
        Me.CRp2.HeaderText = "Q. Stocked [kg]"
        Me.CRp2.Name = "CRp2"
        Me.CRp2.ReadOnly = True
        Me.CRp2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CRp3
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CRp3.DefaultCellStyle = DataGridViewCellStyle11
        Me.CRp3.FillWeight = 60.0!
        Me.CRp3.HeaderText = "Q. Replaced [kg/day]"
        Me.CRp3.Name = "CRp3"
        Me.CRp3.ReadOnly = True
        Me.CRp3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CRp4
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CRp4.DefaultCellStyle = DataGridViewCellStyle12
        Me.CRp4.FillWeight = 50.0!
        Me.CRp4.HeaderText = "Inlet temp. [°C]"
        Me.CRp4.Name = "CRp4"
        Me.CRp4.ReadOnly = True
        Me.CRp4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CR4
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CR4.DefaultCellStyle = DataGridViewCellStyle13
        Me.CR4.FillWeight = 50.0!
        Me.CR4.HeaderText = "Cooling time" & Global.Microsoft.VisualBasic.ChrW(13) & "[h]"
        Me.CR4.Name = "CR4"
        Me.CR4.ReadOnly = True
        Me.CR4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cmd_addproduct
        '
        Me.cmd_addproduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_addproduct.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_addproduct.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_addproduct.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_addproduct.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_addproduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_addproduct.ForeColor = System.Drawing.Color.White
        Me.cmd_addproduct.Location = New System.Drawing.Point(343, 174)
        Me.cmd_addproduct.Name = "cmd_addproduct"
        Me.cmd_addproduct.Size = New System.Drawing.Size(53, 23)
        Me.cmd_addproduct.TabIndex = 123
        Me.cmd_addproduct.Text = "Add"
        Me.cmd_addproduct.UseVisualStyleBackColor = False
        '
        'tabCRinternalgen
        '
        Me.tabCRinternalgen.Controls.Add(Me.pBox_CRinfocoolfan)
        Me.tabCRinternalgen.Controls.Add(Me.pBox_CRinfoother)
        Me.tabCRinternalgen.Controls.Add(Me.pBox_CRinfodefrost)
        Me.tabCRinternalgen.Controls.Add(Me.box_CRintensity)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRintensity)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRdefduration_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRdefduration)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRdefduration)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRothersources)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRndefrost)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRndefrost)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRhother_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRhother)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRhother)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPother_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRPother)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPother)
        Me.tabCRinternalgen.Controls.Add(Me.ck_CRother)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRhpeople_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRhpeople)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRhpeople)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRnpeople)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRnpeople)
        Me.tabCRinternalgen.Controls.Add(Me.ck_CRpeople)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPdefrost_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRPdefrost)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPdefrost)
        Me.tabCRinternalgen.Controls.Add(Me.box_CRtypedef)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRtypedef)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRdefrosting)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPcoolfans_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRPcoolfans)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPcoolfans)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRcoolerfans)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRhlight_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRhlight)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRhlight)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPlight_UM)
        Me.tabCRinternalgen.Controls.Add(Me.ud_CRPlight)
        Me.tabCRinternalgen.Controls.Add(Me.lbl_CRPlight)
        Me.tabCRinternalgen.Controls.Add(Me.ck_CRlighting)
        Me.tabCRinternalgen.Location = New System.Drawing.Point(4, 22)
        Me.tabCRinternalgen.Name = "tabCRinternalgen"
        Me.tabCRinternalgen.Size = New System.Drawing.Size(467, 324)
        Me.tabCRinternalgen.TabIndex = 4
        Me.tabCRinternalgen.Text = "Internal Generation"
        Me.tabCRinternalgen.UseVisualStyleBackColor = True
        '
        'pBox_CRinfocoolfan
        '
        Me.pBox_CRinfocoolfan.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfocoolfan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfocoolfan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfocoolfan.ErrorImage = CType(resources.GetObject("pBox_CRinfocoolfan.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfocoolfan.Image = CType(resources.GetObject("pBox_CRinfocoolfan.Image"), System.Drawing.Image)
        Me.pBox_CRinfocoolfan.InitialImage = CType(resources.GetObject("pBox_CRinfocoolfan.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfocoolfan.Location = New System.Drawing.Point(104, 8)
        Me.pBox_CRinfocoolfan.Name = "pBox_CRinfocoolfan"
        Me.pBox_CRinfocoolfan.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfocoolfan.TabIndex = 165
        Me.pBox_CRinfocoolfan.TabStop = False
        '
        'pBox_CRinfoother
        '
        Me.pBox_CRinfoother.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfoother.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfoother.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfoother.ErrorImage = CType(resources.GetObject("pBox_CRinfoother.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfoother.Image = CType(resources.GetObject("pBox_CRinfoother.Image"), System.Drawing.Image)
        Me.pBox_CRinfoother.InitialImage = CType(resources.GetObject("pBox_CRinfoother.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfoother.Location = New System.Drawing.Point(109, 153)
        Me.pBox_CRinfoother.Name = "pBox_CRinfoother"
        Me.pBox_CRinfoother.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfoother.TabIndex = 164
        Me.pBox_CRinfoother.TabStop = False
        '
        'pBox_CRinfodefrost
        '
        Me.pBox_CRinfodefrost.BackColor = System.Drawing.Color.White
        Me.pBox_CRinfodefrost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pBox_CRinfodefrost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pBox_CRinfodefrost.ErrorImage = CType(resources.GetObject("pBox_CRinfodefrost.ErrorImage"), System.Drawing.Image)
        Me.pBox_CRinfodefrost.Image = CType(resources.GetObject("pBox_CRinfodefrost.Image"), System.Drawing.Image)
        Me.pBox_CRinfodefrost.InitialImage = CType(resources.GetObject("pBox_CRinfodefrost.InitialImage"), System.Drawing.Image)
        Me.pBox_CRinfodefrost.Location = New System.Drawing.Point(85, 65)
        Me.pBox_CRinfodefrost.Name = "pBox_CRinfodefrost"
        Me.pBox_CRinfodefrost.Size = New System.Drawing.Size(23, 23)
        Me.pBox_CRinfodefrost.TabIndex = 163
        Me.pBox_CRinfodefrost.TabStop = False
        '
        'box_CRintensity
        '
        Me.box_CRintensity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRintensity.FormattingEnabled = True
        Me.box_CRintensity.Items.AddRange(New Object() {"At rest", "Moderate work", "Hard work"})
        Me.box_CRintensity.Location = New System.Drawing.Point(364, 249)
        Me.box_CRintensity.Name = "box_CRintensity"
        Me.box_CRintensity.Size = New System.Drawing.Size(95, 21)
        Me.box_CRintensity.TabIndex = 156
        Me.box_CRintensity.TabStop = False
        '
        'lbl_CRintensity
        '
        Me.lbl_CRintensity.AutoSize = True
        Me.lbl_CRintensity.Location = New System.Drawing.Point(313, 253)
        Me.lbl_CRintensity.Name = "lbl_CRintensity"
        Me.lbl_CRintensity.Size = New System.Drawing.Size(49, 13)
        Me.lbl_CRintensity.TabIndex = 155
        Me.lbl_CRintensity.Text = "Intensity:"
        '
        'lbl_CRdefduration_UM
        '
        Me.lbl_CRdefduration_UM.AutoSize = True
        Me.lbl_CRdefduration_UM.Location = New System.Drawing.Point(268, 123)
        Me.lbl_CRdefduration_UM.Name = "lbl_CRdefduration_UM"
        Me.lbl_CRdefduration_UM.Size = New System.Drawing.Size(42, 13)
        Me.lbl_CRdefduration_UM.TabIndex = 154
        Me.lbl_CRdefduration_UM.Text = "h/each"
        '
        'ud_CRdefduration
        '
        Me.ud_CRdefduration.DecimalPlaces = 2
        Me.ud_CRdefduration.Location = New System.Drawing.Point(217, 121)
        Me.ud_CRdefduration.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.ud_CRdefduration.Name = "ud_CRdefduration"
        Me.ud_CRdefduration.Size = New System.Drawing.Size(51, 20)
        Me.ud_CRdefduration.TabIndex = 153
        Me.ud_CRdefduration.TabStop = False
        Me.ud_CRdefduration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRdefduration.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRdefduration
        '
        Me.lbl_CRdefduration.AutoSize = True
        Me.lbl_CRdefduration.Location = New System.Drawing.Point(164, 123)
        Me.lbl_CRdefduration.Name = "lbl_CRdefduration"
        Me.lbl_CRdefduration.Size = New System.Drawing.Size(50, 13)
        Me.lbl_CRdefduration.TabIndex = 152
        Me.lbl_CRdefduration.Text = "Duration:"
        '
        'lbl_CRothersources
        '
        Me.lbl_CRothersources.AutoSize = True
        Me.lbl_CRothersources.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRothersources.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRothersources.Location = New System.Drawing.Point(10, 155)
        Me.lbl_CRothersources.Name = "lbl_CRothersources"
        Me.lbl_CRothersources.Size = New System.Drawing.Size(98, 15)
        Me.lbl_CRothersources.TabIndex = 151
        Me.lbl_CRothersources.Text = "Other Sources"
        '
        'ud_CRndefrost
        '
        Me.ud_CRndefrost.Location = New System.Drawing.Point(97, 121)
        Me.ud_CRndefrost.Name = "ud_CRndefrost"
        Me.ud_CRndefrost.Size = New System.Drawing.Size(51, 20)
        Me.ud_CRndefrost.TabIndex = 150
        Me.ud_CRndefrost.TabStop = False
        Me.ud_CRndefrost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRndefrost.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRndefrost
        '
        Me.lbl_CRndefrost.AutoSize = True
        Me.lbl_CRndefrost.Location = New System.Drawing.Point(10, 123)
        Me.lbl_CRndefrost.Name = "lbl_CRndefrost"
        Me.lbl_CRndefrost.Size = New System.Drawing.Size(84, 13)
        Me.lbl_CRndefrost.TabIndex = 149
        Me.lbl_CRndefrost.Text = "n° Defrosts/day:"
        '
        'lbl_CRhother_UM
        '
        Me.lbl_CRhother_UM.AutoSize = True
        Me.lbl_CRhother_UM.Location = New System.Drawing.Point(266, 300)
        Me.lbl_CRhother_UM.Name = "lbl_CRhother_UM"
        Me.lbl_CRhother_UM.Size = New System.Drawing.Size(35, 13)
        Me.lbl_CRhother_UM.TabIndex = 148
        Me.lbl_CRhother_UM.Text = "h/day"
        '
        'ud_CRhother
        '
        Me.ud_CRhother.DecimalPlaces = 2
        Me.ud_CRhother.Location = New System.Drawing.Point(215, 298)
        Me.ud_CRhother.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.ud_CRhother.Name = "ud_CRhother"
        Me.ud_CRhother.Size = New System.Drawing.Size(51, 20)
        Me.ud_CRhother.TabIndex = 147
        Me.ud_CRhother.TabStop = False
        Me.ud_CRhother.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRhother.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRhother
        '
        Me.lbl_CRhother.AutoSize = True
        Me.lbl_CRhother.Location = New System.Drawing.Point(177, 300)
        Me.lbl_CRhother.Name = "lbl_CRhother"
        Me.lbl_CRhother.Size = New System.Drawing.Size(33, 13)
        Me.lbl_CRhother.TabIndex = 146
        Me.lbl_CRhother.Text = "Time:"
        '
        'lbl_CRPother_UM
        '
        Me.lbl_CRPother_UM.AutoSize = True
        Me.lbl_CRPother_UM.Location = New System.Drawing.Point(136, 300)
        Me.lbl_CRPother_UM.Name = "lbl_CRPother_UM"
        Me.lbl_CRPother_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRPother_UM.TabIndex = 145
        Me.lbl_CRPother_UM.Text = "kW"
        '
        'ud_CRPother
        '
        Me.ud_CRPother.DecimalPlaces = 3
        Me.ud_CRPother.Location = New System.Drawing.Point(67, 298)
        Me.ud_CRPother.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRPother.Name = "ud_CRPother"
        Me.ud_CRPother.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRPother.TabIndex = 144
        Me.ud_CRPother.TabStop = False
        Me.ud_CRPother.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRPother.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRPother
        '
        Me.lbl_CRPother.AutoSize = True
        Me.lbl_CRPother.Location = New System.Drawing.Point(8, 300)
        Me.lbl_CRPother.Name = "lbl_CRPother"
        Me.lbl_CRPother.Size = New System.Drawing.Size(40, 13)
        Me.lbl_CRPother.TabIndex = 143
        Me.lbl_CRPother.Text = "Power:"
        '
        'ck_CRother
        '
        Me.ck_CRother.AutoSize = True
        Me.ck_CRother.Checked = True
        Me.ck_CRother.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_CRother.Location = New System.Drawing.Point(11, 280)
        Me.ck_CRother.Name = "ck_CRother"
        Me.ck_CRother.Size = New System.Drawing.Size(52, 17)
        Me.ck_CRother.TabIndex = 142
        Me.ck_CRother.Text = "Other"
        Me.ck_CRother.UseVisualStyleBackColor = True
        '
        'lbl_CRhpeople_UM
        '
        Me.lbl_CRhpeople_UM.AutoSize = True
        Me.lbl_CRhpeople_UM.Location = New System.Drawing.Point(267, 252)
        Me.lbl_CRhpeople_UM.Name = "lbl_CRhpeople_UM"
        Me.lbl_CRhpeople_UM.Size = New System.Drawing.Size(35, 13)
        Me.lbl_CRhpeople_UM.TabIndex = 141
        Me.lbl_CRhpeople_UM.Text = "h/day"
        '
        'ud_CRhpeople
        '
        Me.ud_CRhpeople.DecimalPlaces = 2
        Me.ud_CRhpeople.Location = New System.Drawing.Point(216, 250)
        Me.ud_CRhpeople.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.ud_CRhpeople.Name = "ud_CRhpeople"
        Me.ud_CRhpeople.Size = New System.Drawing.Size(51, 20)
        Me.ud_CRhpeople.TabIndex = 140
        Me.ud_CRhpeople.TabStop = False
        Me.ud_CRhpeople.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRhpeople.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRhpeople
        '
        Me.lbl_CRhpeople.AutoSize = True
        Me.lbl_CRhpeople.Location = New System.Drawing.Point(177, 252)
        Me.lbl_CRhpeople.Name = "lbl_CRhpeople"
        Me.lbl_CRhpeople.Size = New System.Drawing.Size(33, 13)
        Me.lbl_CRhpeople.TabIndex = 139
        Me.lbl_CRhpeople.Text = "Time:"
        '
        'ud_CRnpeople
        '
        Me.ud_CRnpeople.Location = New System.Drawing.Point(68, 250)
        Me.ud_CRnpeople.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRnpeople.Name = "ud_CRnpeople"
        Me.ud_CRnpeople.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRnpeople.TabIndex = 137
        Me.ud_CRnpeople.TabStop = False
        Me.ud_CRnpeople.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRnpeople.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRnpeople
        '
        Me.lbl_CRnpeople.AutoSize = True
        Me.lbl_CRnpeople.Location = New System.Drawing.Point(8, 253)
        Me.lbl_CRnpeople.Name = "lbl_CRnpeople"
        Me.lbl_CRnpeople.Size = New System.Drawing.Size(56, 13)
        Me.lbl_CRnpeople.TabIndex = 136
        Me.lbl_CRnpeople.Text = "n° People:"
        '
        'ck_CRpeople
        '
        Me.ck_CRpeople.AutoSize = True
        Me.ck_CRpeople.Checked = True
        Me.ck_CRpeople.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_CRpeople.Location = New System.Drawing.Point(11, 231)
        Me.ck_CRpeople.Name = "ck_CRpeople"
        Me.ck_CRpeople.Size = New System.Drawing.Size(59, 17)
        Me.ck_CRpeople.TabIndex = 135
        Me.ck_CRpeople.Text = "People"
        Me.ck_CRpeople.UseVisualStyleBackColor = True
        '
        'lbl_CRPdefrost_UM
        '
        Me.lbl_CRPdefrost_UM.AutoSize = True
        Me.lbl_CRPdefrost_UM.Location = New System.Drawing.Point(433, 123)
        Me.lbl_CRPdefrost_UM.Name = "lbl_CRPdefrost_UM"
        Me.lbl_CRPdefrost_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRPdefrost_UM.TabIndex = 134
        Me.lbl_CRPdefrost_UM.Text = "kW"
        '
        'ud_CRPdefrost
        '
        Me.ud_CRPdefrost.DecimalPlaces = 3
        Me.ud_CRPdefrost.Enabled = False
        Me.ud_CRPdefrost.Location = New System.Drawing.Point(364, 121)
        Me.ud_CRPdefrost.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRPdefrost.Name = "ud_CRPdefrost"
        Me.ud_CRPdefrost.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRPdefrost.TabIndex = 133
        Me.ud_CRPdefrost.TabStop = False
        Me.ud_CRPdefrost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRPdefrost.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRPdefrost
        '
        Me.lbl_CRPdefrost.AutoSize = True
        Me.lbl_CRPdefrost.Location = New System.Drawing.Point(323, 123)
        Me.lbl_CRPdefrost.Name = "lbl_CRPdefrost"
        Me.lbl_CRPdefrost.Size = New System.Drawing.Size(40, 13)
        Me.lbl_CRPdefrost.TabIndex = 132
        Me.lbl_CRPdefrost.Text = "Power:"
        '
        'box_CRtypedef
        '
        Me.box_CRtypedef.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.box_CRtypedef.FormattingEnabled = True
        Me.box_CRtypedef.Items.AddRange(New Object() {"Natural", "Electrical", "None"})
        Me.box_CRtypedef.Location = New System.Drawing.Point(70, 91)
        Me.box_CRtypedef.Name = "box_CRtypedef"
        Me.box_CRtypedef.Size = New System.Drawing.Size(78, 21)
        Me.box_CRtypedef.TabIndex = 131
        Me.box_CRtypedef.TabStop = False
        '
        'lbl_CRtypedef
        '
        Me.lbl_CRtypedef.AutoSize = True
        Me.lbl_CRtypedef.Location = New System.Drawing.Point(10, 94)
        Me.lbl_CRtypedef.Name = "lbl_CRtypedef"
        Me.lbl_CRtypedef.Size = New System.Drawing.Size(34, 13)
        Me.lbl_CRtypedef.TabIndex = 130
        Me.lbl_CRtypedef.Text = "Type:"
        '
        'lbl_CRdefrosting
        '
        Me.lbl_CRdefrosting.AutoSize = True
        Me.lbl_CRdefrosting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRdefrosting.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRdefrosting.Location = New System.Drawing.Point(10, 68)
        Me.lbl_CRdefrosting.Name = "lbl_CRdefrosting"
        Me.lbl_CRdefrosting.Size = New System.Drawing.Size(73, 15)
        Me.lbl_CRdefrosting.TabIndex = 125
        Me.lbl_CRdefrosting.Text = "Defrosting"
        '
        'lbl_CRPcoolfans_UM
        '
        Me.lbl_CRPcoolfans_UM.AutoSize = True
        Me.lbl_CRPcoolfans_UM.Location = New System.Drawing.Point(137, 37)
        Me.lbl_CRPcoolfans_UM.Name = "lbl_CRPcoolfans_UM"
        Me.lbl_CRPcoolfans_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRPcoolfans_UM.TabIndex = 124
        Me.lbl_CRPcoolfans_UM.Text = "kW"
        '
        'ud_CRPcoolfans
        '
        Me.ud_CRPcoolfans.DecimalPlaces = 3
        Me.ud_CRPcoolfans.Location = New System.Drawing.Point(68, 35)
        Me.ud_CRPcoolfans.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRPcoolfans.Name = "ud_CRPcoolfans"
        Me.ud_CRPcoolfans.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRPcoolfans.TabIndex = 123
        Me.ud_CRPcoolfans.TabStop = False
        Me.ud_CRPcoolfans.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRPcoolfans.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRPcoolfans
        '
        Me.lbl_CRPcoolfans.AutoSize = True
        Me.lbl_CRPcoolfans.Location = New System.Drawing.Point(10, 37)
        Me.lbl_CRPcoolfans.Name = "lbl_CRPcoolfans"
        Me.lbl_CRPcoolfans.Size = New System.Drawing.Size(40, 13)
        Me.lbl_CRPcoolfans.TabIndex = 122
        Me.lbl_CRPcoolfans.Text = "Power:"
        '
        'lbl_CRcoolerfans
        '
        Me.lbl_CRcoolerfans.AutoSize = True
        Me.lbl_CRcoolerfans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRcoolerfans.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRcoolerfans.Location = New System.Drawing.Point(10, 11)
        Me.lbl_CRcoolerfans.Name = "lbl_CRcoolerfans"
        Me.lbl_CRcoolerfans.Size = New System.Drawing.Size(91, 15)
        Me.lbl_CRcoolerfans.TabIndex = 121
        Me.lbl_CRcoolerfans.Text = "Cooling Fans"
        '
        'lbl_CRhlight_UM
        '
        Me.lbl_CRhlight_UM.AutoSize = True
        Me.lbl_CRhlight_UM.Location = New System.Drawing.Point(268, 202)
        Me.lbl_CRhlight_UM.Name = "lbl_CRhlight_UM"
        Me.lbl_CRhlight_UM.Size = New System.Drawing.Size(35, 13)
        Me.lbl_CRhlight_UM.TabIndex = 120
        Me.lbl_CRhlight_UM.Text = "h/day"
        '
        'ud_CRhlight
        '
        Me.ud_CRhlight.DecimalPlaces = 2
        Me.ud_CRhlight.Location = New System.Drawing.Point(217, 200)
        Me.ud_CRhlight.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.ud_CRhlight.Name = "ud_CRhlight"
        Me.ud_CRhlight.Size = New System.Drawing.Size(51, 20)
        Me.ud_CRhlight.TabIndex = 119
        Me.ud_CRhlight.TabStop = False
        Me.ud_CRhlight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRhlight.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRhlight
        '
        Me.lbl_CRhlight.AutoSize = True
        Me.lbl_CRhlight.Location = New System.Drawing.Point(178, 202)
        Me.lbl_CRhlight.Name = "lbl_CRhlight"
        Me.lbl_CRhlight.Size = New System.Drawing.Size(33, 13)
        Me.lbl_CRhlight.TabIndex = 118
        Me.lbl_CRhlight.Text = "Time:"
        '
        'lbl_CRPlight_UM
        '
        Me.lbl_CRPlight_UM.AutoSize = True
        Me.lbl_CRPlight_UM.Location = New System.Drawing.Point(137, 202)
        Me.lbl_CRPlight_UM.Name = "lbl_CRPlight_UM"
        Me.lbl_CRPlight_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRPlight_UM.TabIndex = 117
        Me.lbl_CRPlight_UM.Text = "kW"
        '
        'ud_CRPlight
        '
        Me.ud_CRPlight.DecimalPlaces = 3
        Me.ud_CRPlight.Location = New System.Drawing.Point(68, 200)
        Me.ud_CRPlight.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ud_CRPlight.Name = "ud_CRPlight"
        Me.ud_CRPlight.Size = New System.Drawing.Size(69, 20)
        Me.ud_CRPlight.TabIndex = 116
        Me.ud_CRPlight.TabStop = False
        Me.ud_CRPlight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_CRPlight.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbl_CRPlight
        '
        Me.lbl_CRPlight.AutoSize = True
        Me.lbl_CRPlight.Location = New System.Drawing.Point(9, 202)
        Me.lbl_CRPlight.Name = "lbl_CRPlight"
        Me.lbl_CRPlight.Size = New System.Drawing.Size(40, 13)
        Me.lbl_CRPlight.TabIndex = 115
        Me.lbl_CRPlight.Text = "Power:"
        '
        'ck_CRlighting
        '
        Me.ck_CRlighting.AutoSize = True
        Me.ck_CRlighting.Checked = True
        Me.ck_CRlighting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_CRlighting.Location = New System.Drawing.Point(12, 179)
        Me.ck_CRlighting.Name = "ck_CRlighting"
        Me.ck_CRlighting.Size = New System.Drawing.Size(63, 17)
        Me.ck_CRlighting.TabIndex = 114
        Me.ck_CRlighting.Text = "Lighting"
        Me.ck_CRlighting.UseVisualStyleBackColor = True
        '
        'tabCRresults
        '
        Me.tabCRresults.Controls.Add(Me.cmd_CRexport)
        Me.tabCRresults.Controls.Add(Me.Label3)
        Me.tabCRresults.Controls.Add(Me.Label2)
        Me.tabCRresults.Controls.Add(Me.lbl_CRtentative)
        Me.tabCRresults.Controls.Add(Me.Label1)
        Me.tabCRresults.Controls.Add(Me.cmd_CRprint)
        Me.tabCRresults.Controls.Add(Me.lbl_CRwarning)
        Me.tabCRresults.Controls.Add(Me.tblCRInfo)
        Me.tabCRresults.Controls.Add(Me.txt_CRother)
        Me.tabCRresults.Controls.Add(Me.lbl_CRother_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRother)
        Me.tabCRresults.Controls.Add(Me.txt_CRdefrost)
        Me.tabCRresults.Controls.Add(Me.lbl_CRdefrost_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRdefrost)
        Me.tabCRresults.Controls.Add(Me.txt_CRpeople)
        Me.tabCRresults.Controls.Add(Me.lbl_CRpeople_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRpeople)
        Me.tabCRresults.Controls.Add(Me.txt_CRcoolfans)
        Me.tabCRresults.Controls.Add(Me.lbl_CRcoolfans_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRcoolfans)
        Me.tabCRresults.Controls.Add(Me.txt_CRlighting)
        Me.tabCRresults.Controls.Add(Me.lbl_CRlighting_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRlighting)
        Me.tabCRresults.Controls.Add(Me.txt_CRprodres)
        Me.tabCRresults.Controls.Add(Me.lbl_CRprodres_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRprodres)
        Me.tabCRresults.Controls.Add(Me.lbl_CRdimload)
        Me.tabCRresults.Controls.Add(Me.txt_CRprodcool)
        Me.tabCRresults.Controls.Add(Me.lbl_CRprodcool_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRprodcool)
        Me.tabCRresults.Controls.Add(Me.txt_CRinfiltration)
        Me.tabCRresults.Controls.Add(Me.lbl_CRinfiltration_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRinfiltration)
        Me.tabCRresults.Controls.Add(Me.txt_CRtotload)
        Me.tabCRresults.Controls.Add(Me.lbl_CRtotload_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRtotload)
        Me.tabCRresults.Controls.Add(Me.txt_CRtrasmission)
        Me.tabCRresults.Controls.Add(Me.lbl_CRtransmission_UM)
        Me.tabCRresults.Controls.Add(Me.lbl_CRtrasmission)
        Me.tabCRresults.Controls.Add(Me.lbl_CRdimloads)
        Me.tabCRresults.Controls.Add(Me.cmd_CRok)
        Me.tabCRresults.Controls.Add(Me.cmd_CRdefault)
        Me.tabCRresults.Location = New System.Drawing.Point(4, 22)
        Me.tabCRresults.Name = "tabCRresults"
        Me.tabCRresults.Size = New System.Drawing.Size(467, 324)
        Me.tabCRresults.TabIndex = 5
        Me.tabCRresults.Text = "Results"
        Me.tabCRresults.UseVisualStyleBackColor = True
        '
        'cmd_CRexport
        '
        Me.cmd_CRexport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_CRexport.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRexport.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRexport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRexport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_CRexport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_CRexport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_CRexport.ForeColor = System.Drawing.Color.Snow
        Me.cmd_CRexport.Location = New System.Drawing.Point(217, 286)
        Me.cmd_CRexport.Name = "cmd_CRexport"
        Me.cmd_CRexport.Size = New System.Drawing.Size(56, 25)
        Me.cmd_CRexport.TabIndex = 158
        Me.cmd_CRexport.Text = "Export"
        Me.cmd_CRexport.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(45, 270)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 20)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "*"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(145, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 20)
        Me.Label2.TabIndex = 156
        Me.Label2.Text = "*"
        '
        'lbl_CRtentative
        '
        Me.lbl_CRtentative.AutoSize = True
        Me.lbl_CRtentative.Location = New System.Drawing.Point(342, 7)
        Me.lbl_CRtentative.Name = "lbl_CRtentative"
        Me.lbl_CRtentative.Size = New System.Drawing.Size(115, 13)
        Me.lbl_CRtentative.TabIndex = 145
        Me.lbl_CRtentative.Text = "Welrevio tentative data"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(332, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 20)
        Me.Label1.TabIndex = 155
        Me.Label1.Text = "*"
        '
        'cmd_CRprint
        '
        Me.cmd_CRprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_CRprint.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRprint.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRprint.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRprint.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_CRprint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_CRprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_CRprint.ForeColor = System.Drawing.Color.Snow
        Me.cmd_CRprint.Location = New System.Drawing.Point(279, 286)
        Me.cmd_CRprint.Name = "cmd_CRprint"
        Me.cmd_CRprint.Size = New System.Drawing.Size(56, 25)
        Me.cmd_CRprint.TabIndex = 144
        Me.cmd_CRprint.Text = "Print"
        Me.cmd_CRprint.UseVisualStyleBackColor = False
        '
        'lbl_CRwarning
        '
        Me.lbl_CRwarning.AutoSize = True
        Me.lbl_CRwarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRwarning.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRwarning.Location = New System.Drawing.Point(10, 181)
        Me.lbl_CRwarning.Name = "lbl_CRwarning"
        Me.lbl_CRwarning.Size = New System.Drawing.Size(67, 15)
        Me.lbl_CRwarning.TabIndex = 142
        Me.lbl_CRwarning.Text = "Warnings"
        Me.lbl_CRwarning.Visible = False
        '
        'tblCRInfo
        '
        Me.tblCRInfo.AllowUserToAddRows = False
        Me.tblCRInfo.AllowUserToDeleteRows = False
        Me.tblCRInfo.AllowUserToResizeColumns = False
        Me.tblCRInfo.AllowUserToResizeRows = False
        Me.tblCRInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tblCRInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tblCRInfo.BackgroundColor = System.Drawing.Color.White
        Me.tblCRInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tblCRInfo.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblCRInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.tblCRInfo.ColumnHeadersVisible = False
        Me.tblCRInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Infotext})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblCRInfo.DefaultCellStyle = DataGridViewCellStyle15
        Me.tblCRInfo.EnableHeadersVisualStyles = False
        Me.tblCRInfo.GridColor = System.Drawing.Color.White
        Me.tblCRInfo.Location = New System.Drawing.Point(9, 199)
        Me.tblCRInfo.MultiSelect = False
        Me.tblCRInfo.Name = "tblCRInfo"
        Me.tblCRInfo.ReadOnly = True
        Me.tblCRInfo.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tblCRInfo.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.tblCRInfo.RowHeadersVisible = False
        Me.tblCRInfo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.tblCRInfo.RowTemplate.Height = 19
        Me.tblCRInfo.RowTemplate.ReadOnly = True
        Me.tblCRInfo.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tblCRInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tblCRInfo.Size = New System.Drawing.Size(446, 60)
        Me.tblCRInfo.TabIndex = 141
        Me.tblCRInfo.Visible = False
        '
        'Infotext
        '
        Me.Infotext.HeaderText = "Column1"
        Me.Infotext.Name = "Infotext"
        Me.Infotext.ReadOnly = True
        '
        'txt_CRother
        '
        Me.txt_CRother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRother.Location = New System.Drawing.Point(383, 152)
        Me.txt_CRother.Name = "txt_CRother"
        Me.txt_CRother.ReadOnly = True
        Me.txt_CRother.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRother.TabIndex = 140
        Me.txt_CRother.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRother_UM
        '
        Me.lbl_CRother_UM.AutoSize = True
        Me.lbl_CRother_UM.Location = New System.Drawing.Point(426, 156)
        Me.lbl_CRother_UM.Name = "lbl_CRother_UM"
        Me.lbl_CRother_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRother_UM.TabIndex = 139
        Me.lbl_CRother_UM.Text = "kW"
        '
        'lbl_CRother
        '
        Me.lbl_CRother.AutoSize = True
        Me.lbl_CRother.Location = New System.Drawing.Point(291, 155)
        Me.lbl_CRother.Name = "lbl_CRother"
        Me.lbl_CRother.Size = New System.Drawing.Size(36, 13)
        Me.lbl_CRother.TabIndex = 138
        Me.lbl_CRother.Text = "Other:"
        '
        'txt_CRdefrost
        '
        Me.txt_CRdefrost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRdefrost.Location = New System.Drawing.Point(383, 67)
        Me.txt_CRdefrost.Name = "txt_CRdefrost"
        Me.txt_CRdefrost.ReadOnly = True
        Me.txt_CRdefrost.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRdefrost.TabIndex = 137
        Me.txt_CRdefrost.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRdefrost_UM
        '
        Me.lbl_CRdefrost_UM.AutoSize = True
        Me.lbl_CRdefrost_UM.Location = New System.Drawing.Point(426, 71)
        Me.lbl_CRdefrost_UM.Name = "lbl_CRdefrost_UM"
        Me.lbl_CRdefrost_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRdefrost_UM.TabIndex = 136
        Me.lbl_CRdefrost_UM.Text = "kW"
        '
        'lbl_CRdefrost
        '
        Me.lbl_CRdefrost.AutoSize = True
        Me.lbl_CRdefrost.Location = New System.Drawing.Point(291, 70)
        Me.lbl_CRdefrost.Name = "lbl_CRdefrost"
        Me.lbl_CRdefrost.Size = New System.Drawing.Size(58, 13)
        Me.lbl_CRdefrost.TabIndex = 135
        Me.lbl_CRdefrost.Text = "Defrosting:"
        '
        'txt_CRpeople
        '
        Me.txt_CRpeople.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRpeople.Location = New System.Drawing.Point(383, 123)
        Me.txt_CRpeople.Name = "txt_CRpeople"
        Me.txt_CRpeople.ReadOnly = True
        Me.txt_CRpeople.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRpeople.TabIndex = 134
        Me.txt_CRpeople.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRpeople_UM
        '
        Me.lbl_CRpeople_UM.AutoSize = True
        Me.lbl_CRpeople_UM.Location = New System.Drawing.Point(426, 127)
        Me.lbl_CRpeople_UM.Name = "lbl_CRpeople_UM"
        Me.lbl_CRpeople_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRpeople_UM.TabIndex = 133
        Me.lbl_CRpeople_UM.Text = "kW"
        '
        'lbl_CRpeople
        '
        Me.lbl_CRpeople.AutoSize = True
        Me.lbl_CRpeople.Location = New System.Drawing.Point(291, 127)
        Me.lbl_CRpeople.Name = "lbl_CRpeople"
        Me.lbl_CRpeople.Size = New System.Drawing.Size(43, 13)
        Me.lbl_CRpeople.TabIndex = 132
        Me.lbl_CRpeople.Text = "People:"
        '
        'txt_CRcoolfans
        '
        Me.txt_CRcoolfans.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRcoolfans.Location = New System.Drawing.Point(383, 39)
        Me.txt_CRcoolfans.Name = "txt_CRcoolfans"
        Me.txt_CRcoolfans.ReadOnly = True
        Me.txt_CRcoolfans.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRcoolfans.TabIndex = 131
        Me.txt_CRcoolfans.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRcoolfans_UM
        '
        Me.lbl_CRcoolfans_UM.AutoSize = True
        Me.lbl_CRcoolfans_UM.Location = New System.Drawing.Point(426, 43)
        Me.lbl_CRcoolfans_UM.Name = "lbl_CRcoolfans_UM"
        Me.lbl_CRcoolfans_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRcoolfans_UM.TabIndex = 130
        Me.lbl_CRcoolfans_UM.Text = "kW"
        '
        'lbl_CRcoolfans
        '
        Me.lbl_CRcoolfans.AutoSize = True
        Me.lbl_CRcoolfans.Location = New System.Drawing.Point(291, 42)
        Me.lbl_CRcoolfans.Name = "lbl_CRcoolfans"
        Me.lbl_CRcoolfans.Size = New System.Drawing.Size(71, 13)
        Me.lbl_CRcoolfans.TabIndex = 129
        Me.lbl_CRcoolfans.Text = "Cooling Fans:"
        '
        'txt_CRlighting
        '
        Me.txt_CRlighting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRlighting.Location = New System.Drawing.Point(383, 95)
        Me.txt_CRlighting.Name = "txt_CRlighting"
        Me.txt_CRlighting.ReadOnly = True
        Me.txt_CRlighting.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRlighting.TabIndex = 128
        Me.txt_CRlighting.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRlighting_UM
        '
        Me.lbl_CRlighting_UM.AutoSize = True
        Me.lbl_CRlighting_UM.Location = New System.Drawing.Point(426, 99)
        Me.lbl_CRlighting_UM.Name = "lbl_CRlighting_UM"
        Me.lbl_CRlighting_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRlighting_UM.TabIndex = 127
        Me.lbl_CRlighting_UM.Text = "kW"
        '
        'lbl_CRlighting
        '
        Me.lbl_CRlighting.AutoSize = True
        Me.lbl_CRlighting.Location = New System.Drawing.Point(291, 98)
        Me.lbl_CRlighting.Name = "lbl_CRlighting"
        Me.lbl_CRlighting.Size = New System.Drawing.Size(47, 13)
        Me.lbl_CRlighting.TabIndex = 126
        Me.lbl_CRlighting.Text = "Lighting:"
        '
        'txt_CRprodres
        '
        Me.txt_CRprodres.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRprodres.Location = New System.Drawing.Point(125, 124)
        Me.txt_CRprodres.Name = "txt_CRprodres"
        Me.txt_CRprodres.ReadOnly = True
        Me.txt_CRprodres.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRprodres.TabIndex = 125
        Me.txt_CRprodres.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRprodres_UM
        '
        Me.lbl_CRprodres_UM.AutoSize = True
        Me.lbl_CRprodres_UM.Location = New System.Drawing.Point(168, 128)
        Me.lbl_CRprodres_UM.Name = "lbl_CRprodres_UM"
        Me.lbl_CRprodres_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRprodres_UM.TabIndex = 124
        Me.lbl_CRprodres_UM.Text = "kW"
        '
        'lbl_CRprodres
        '
        Me.lbl_CRprodres.AutoSize = True
        Me.lbl_CRprodres.Location = New System.Drawing.Point(10, 127)
        Me.lbl_CRprodres.Name = "lbl_CRprodres"
        Me.lbl_CRprodres.Size = New System.Drawing.Size(106, 13)
        Me.lbl_CRprodres.TabIndex = 123
        Me.lbl_CRprodres.Text = "Products, respiration:"
        '
        'lbl_CRdimload
        '
        Me.lbl_CRdimload.AutoSize = True
        Me.lbl_CRdimload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRdimload.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRdimload.Location = New System.Drawing.Point(10, 271)
        Me.lbl_CRdimload.Name = "lbl_CRdimload"
        Me.lbl_CRdimload.Size = New System.Drawing.Size(39, 15)
        Me.lbl_CRdimload.TabIndex = 122
        Me.lbl_CRdimload.Text = "Total"
        '
        'txt_CRprodcool
        '
        Me.txt_CRprodcool.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRprodcool.Location = New System.Drawing.Point(125, 96)
        Me.txt_CRprodcool.Name = "txt_CRprodcool"
        Me.txt_CRprodcool.ReadOnly = True
        Me.txt_CRprodcool.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRprodcool.TabIndex = 121
        Me.txt_CRprodcool.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRprodcool_UM
        '
        Me.lbl_CRprodcool_UM.AutoSize = True
        Me.lbl_CRprodcool_UM.Location = New System.Drawing.Point(168, 100)
        Me.lbl_CRprodcool_UM.Name = "lbl_CRprodcool_UM"
        Me.lbl_CRprodcool_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRprodcool_UM.TabIndex = 120
        Me.lbl_CRprodcool_UM.Text = "kW"
        '
        'lbl_CRprodcool
        '
        Me.lbl_CRprodcool.AutoSize = True
        Me.lbl_CRprodcool.Location = New System.Drawing.Point(10, 99)
        Me.lbl_CRprodcool.Name = "lbl_CRprodcool"
        Me.lbl_CRprodcool.Size = New System.Drawing.Size(92, 13)
        Me.lbl_CRprodcool.TabIndex = 119
        Me.lbl_CRprodcool.Text = "Products, cooling:"
        '
        'txt_CRinfiltration
        '
        Me.txt_CRinfiltration.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRinfiltration.Location = New System.Drawing.Point(125, 67)
        Me.txt_CRinfiltration.Name = "txt_CRinfiltration"
        Me.txt_CRinfiltration.ReadOnly = True
        Me.txt_CRinfiltration.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRinfiltration.TabIndex = 118
        Me.txt_CRinfiltration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRinfiltration_UM
        '
        Me.lbl_CRinfiltration_UM.AutoSize = True
        Me.lbl_CRinfiltration_UM.Location = New System.Drawing.Point(168, 71)
        Me.lbl_CRinfiltration_UM.Name = "lbl_CRinfiltration_UM"
        Me.lbl_CRinfiltration_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRinfiltration_UM.TabIndex = 117
        Me.lbl_CRinfiltration_UM.Text = "kW"
        '
        'lbl_CRinfiltration
        '
        Me.lbl_CRinfiltration.AutoSize = True
        Me.lbl_CRinfiltration.Location = New System.Drawing.Point(10, 70)
        Me.lbl_CRinfiltration.Name = "lbl_CRinfiltration"
        Me.lbl_CRinfiltration.Size = New System.Drawing.Size(55, 13)
        Me.lbl_CRinfiltration.TabIndex = 116
        Me.lbl_CRinfiltration.Text = "Infiltration:"
        '
        'txt_CRtotload
        '
        Me.txt_CRtotload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRtotload.Location = New System.Drawing.Point(125, 289)
        Me.txt_CRtotload.Name = "txt_CRtotload"
        Me.txt_CRtotload.ReadOnly = True
        Me.txt_CRtotload.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRtotload.TabIndex = 115
        Me.txt_CRtotload.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRtotload_UM
        '
        Me.lbl_CRtotload_UM.AutoSize = True
        Me.lbl_CRtotload_UM.Location = New System.Drawing.Point(168, 293)
        Me.lbl_CRtotload_UM.Name = "lbl_CRtotload_UM"
        Me.lbl_CRtotload_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRtotload_UM.TabIndex = 114
        Me.lbl_CRtotload_UM.Text = "kW"
        '
        'lbl_CRtotload
        '
        Me.lbl_CRtotload.AutoSize = True
        Me.lbl_CRtotload.Location = New System.Drawing.Point(10, 292)
        Me.lbl_CRtotload.Name = "lbl_CRtotload"
        Me.lbl_CRtotload.Size = New System.Drawing.Size(100, 13)
        Me.lbl_CRtotload.TabIndex = 113
        Me.lbl_CRtotload.Text = "Dimensioning Load:"
        '
        'txt_CRtrasmission
        '
        Me.txt_CRtrasmission.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_CRtrasmission.Location = New System.Drawing.Point(125, 39)
        Me.txt_CRtrasmission.Name = "txt_CRtrasmission"
        Me.txt_CRtrasmission.ReadOnly = True
        Me.txt_CRtrasmission.Size = New System.Drawing.Size(40, 20)
        Me.txt_CRtrasmission.TabIndex = 112
        Me.txt_CRtrasmission.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CRtransmission_UM
        '
        Me.lbl_CRtransmission_UM.AutoSize = True
        Me.lbl_CRtransmission_UM.Location = New System.Drawing.Point(168, 43)
        Me.lbl_CRtransmission_UM.Name = "lbl_CRtransmission_UM"
        Me.lbl_CRtransmission_UM.Size = New System.Drawing.Size(24, 13)
        Me.lbl_CRtransmission_UM.TabIndex = 111
        Me.lbl_CRtransmission_UM.Text = "kW"
        '
        'lbl_CRtrasmission
        '
        Me.lbl_CRtrasmission.AutoSize = True
        Me.lbl_CRtrasmission.Location = New System.Drawing.Point(10, 42)
        Me.lbl_CRtrasmission.Name = "lbl_CRtrasmission"
        Me.lbl_CRtrasmission.Size = New System.Drawing.Size(71, 13)
        Me.lbl_CRtrasmission.TabIndex = 110
        Me.lbl_CRtrasmission.Text = "Transmission:"
        '
        'lbl_CRdimloads
        '
        Me.lbl_CRdimloads.AutoSize = True
        Me.lbl_CRdimloads.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CRdimloads.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_CRdimloads.Location = New System.Drawing.Point(10, 11)
        Me.lbl_CRdimloads.Name = "lbl_CRdimloads"
        Me.lbl_CRdimloads.Size = New System.Drawing.Size(139, 15)
        Me.lbl_CRdimloads.TabIndex = 109
        Me.lbl_CRdimloads.Text = "Dimensioning Loads"
        '
        'cmd_CRok
        '
        Me.cmd_CRok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_CRok.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRok.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_CRok.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRok.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRok.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_CRok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_CRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_CRok.ForeColor = System.Drawing.Color.Snow
        Me.cmd_CRok.Location = New System.Drawing.Point(401, 286)
        Me.cmd_CRok.Name = "cmd_CRok"
        Me.cmd_CRok.Size = New System.Drawing.Size(56, 25)
        Me.cmd_CRok.TabIndex = 42
        Me.cmd_CRok.Text = "Ok"
        Me.cmd_CRok.UseVisualStyleBackColor = False
        '
        'cmd_CRdefault
        '
        Me.cmd_CRdefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_CRdefault.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRdefault.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRdefault.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.cmd_CRdefault.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd_CRdefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_CRdefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_CRdefault.ForeColor = System.Drawing.Color.Snow
        Me.cmd_CRdefault.Location = New System.Drawing.Point(340, 286)
        Me.cmd_CRdefault.Name = "cmd_CRdefault"
        Me.cmd_CRdefault.Size = New System.Drawing.Size(56, 25)
        Me.cmd_CRdefault.TabIndex = 41
        Me.cmd_CRdefault.Text = "Reset"
        Me.cmd_CRdefault.UseVisualStyleBackColor = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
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
        'frm_ColdRoomScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(499, 374)
        Me.Controls.Add(Me.tabColdRoom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_ColdRoomScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cold Room Calculation"
        Me.tabColdRoom.ResumeLayout(False)
        Me.tabCRgeneral.ResumeLayout(False)
        Me.tabCRgeneral.PerformLayout()
        CType(Me.pBox_CRinforoomcond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRoperhours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRroomrelhum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRroomtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRheight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRwidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRlength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCRheattransfer.ResumeLayout(False)
        Me.tabCRheattransfer.PerformLayout()
        CType(Me.pBox_CRinfofloorins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfoinsmaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfosurrcond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRcondfloor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRcondceil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRcondwall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRthickfloor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRthickceil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRthickwall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRbelowtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRsurrtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRthick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblmaterials, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCRairexchange.ResumeLayout(False)
        Me.tabCRairexchange.PerformLayout()
        CType(Me.pBox_CRinfoairtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfoopenings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRnopenings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRairrelhum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRairtemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCRproducts.ResumeLayout(False)
        Me.tabCRproducts.PerformLayout()
        CType(Me.pBox_CRinfoAddDel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRroomusage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfoproduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfostorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRcooltime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRprodreplace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRprodstock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRprodtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblproducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCRinternalgen.ResumeLayout(False)
        Me.tabCRinternalgen.PerformLayout()
        CType(Me.pBox_CRinfocoolfan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfoother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBox_CRinfodefrost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRdefduration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRndefrost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRhother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRPother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRhpeople, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRnpeople, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRPdefrost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRPcoolfans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRhlight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_CRPlight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCRresults.ResumeLayout(False)
        Me.tabCRresults.PerformLayout()
        CType(Me.tblCRInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
