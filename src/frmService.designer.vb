Partial Class frmService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.ListView14 = New System.Windows.Forms.ListView()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdChronic = New System.Windows.Forms.Button()
        Me.cmdPI = New System.Windows.Forms.Button()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmdExam = New System.Windows.Forms.Button()
        Me.PanelPingpong = New System.Windows.Forms.Panel()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.cmdVitalSign = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDBP2 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtSBP2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.editAccident = New System.Windows.Forms.Button()
        Me.editRefer = New System.Windows.Forms.Button()
        Me.chkREFERIN = New System.Windows.Forms.CheckBox()
        Me.chkACCIDENT = New System.Windows.Forms.CheckBox()
        Me.cboTYPEIN = New System.Windows.Forms.ComboBox()
        Me.txtTYPEIN = New System.Windows.Forms.MaskedTextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.txtRR = New System.Windows.Forms.TextBox()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.txtBTEMP = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.ListView6 = New System.Windows.Forms.ListView()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtDx_Remark = New System.Windows.Forms.TextBox()
        Me.cmdICDGuide2 = New System.Windows.Forms.Button()
        Me.cmdICDGuide1 = New System.Windows.Forms.Button()
        Me.txtDIAGTYPE = New System.Windows.Forms.TextBox()
        Me.txtSdxDesc = New System.Windows.Forms.TextBox()
        Me.txtPDxDesc = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cboDIAGTYPE = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtSDx = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdSdx = New System.Windows.Forms.Button()
        Me.cmdPDx = New System.Windows.Forms.Button()
        Me.PicSdx = New System.Windows.Forms.PictureBox()
        Me.picPdx = New System.Windows.Forms.PictureBox()
        Me.cmdDiagDel = New System.Windows.Forms.Button()
        Me.cmdDiagAdd = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPDx = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtProcedAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtProcedDesc = New System.Windows.Forms.TextBox()
        Me.txtPROCEDCODE = New System.Windows.Forms.TextBox()
        Me.ListView7 = New System.Windows.Forms.ListView()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtProcedPAY = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtSumPrice = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtCHARGEITEM = New System.Windows.Forms.TextBox()
        Me.txtSERVICECOST = New System.Windows.Forms.TextBox()
        Me.txtDENTAL = New System.Windows.Forms.TextBox()
        Me.chkProPrice = New System.Windows.Forms.CheckBox()
        Me.txtPROVIDER2 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cboPROVIDER2 = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtSERVICEPRICE = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmdDental2 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdProcSearch = New System.Windows.Forms.Button()
        Me.picPx = New System.Windows.Forms.PictureBox()
        Me.cmdDelPx = New System.Windows.Forms.Button()
        Me.cmdAddPx = New System.Windows.Forms.Button()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.ListView15 = New System.Windows.Forms.ListView()
        Me.txtDrugPAY = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.txtPayAmount = New System.Windows.Forms.TextBox()
        Me.ListView99 = New System.Windows.Forms.ListView()
        Me.txtDoseCode = New System.Windows.Forms.TextBox()
        Me.txtDrugAmountEdit = New System.Windows.Forms.TextBox()
        Me.txtDose2 = New System.Windows.Forms.TextBox()
        Me.txtDose1 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtDrug_Remark = New System.Windows.Forms.TextBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblDrugPrice = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtSunDrugPrice = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.cmdHxDrugOther = New System.Windows.Forms.Button()
        Me.cmdDrugDoseEdit = New System.Windows.Forms.Button()
        Me.cmdDrugSearch = New System.Windows.Forms.Button()
        Me.cmdRxHx = New System.Windows.Forms.Button()
        Me.cmdDrugDel = New System.Windows.Forms.Button()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.ListView4 = New System.Windows.Forms.ListView()
        Me.lblDrugAllergy = New System.Windows.Forms.Label()
        Me.txtDrugPayprice = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.cmdDtx = New System.Windows.Forms.Button()
        Me.cmdLabResult = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.chkNoName = New System.Windows.Forms.CheckBox()
        Me.checkLabAll = New System.Windows.Forms.CheckBox()
        Me.txtProviderLab = New System.Windows.Forms.TextBox()
        Me.cboProviderLab = New System.Windows.Forms.ComboBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.cmdLableLab = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ListView11 = New System.Windows.Forms.ListView()
        Me.cboLabResult = New System.Windows.Forms.ComboBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtLABPAY = New System.Windows.Forms.TextBox()
        Me.lblLabPrice = New System.Windows.Forms.Label()
        Me.txtLABRESULT = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblLABUNIT = New System.Windows.Forms.Label()
        Me.txtSumLabPrice = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtLAB = New System.Windows.Forms.TextBox()
        Me.txtLABCODE = New System.Windows.Forms.TextBox()
        Me.cmdLabSearch = New System.Windows.Forms.Button()
        Me.cmdLabDel = New System.Windows.Forms.Button()
        Me.cmdLABADD = New System.Windows.Forms.Button()
        Me.ListView9 = New System.Windows.Forms.ListView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cmdOtherSearch = New System.Windows.Forms.Button()
        Me.ListView12 = New System.Windows.Forms.ListView()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtOtherPay = New System.Windows.Forms.TextBox()
        Me.lblOtherPrice = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtSumOtherPrice = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtOtherName = New System.Windows.Forms.TextBox()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.cmdOtherDel = New System.Windows.Forms.Button()
        Me.cmdOtherAdd = New System.Windows.Forms.Button()
        Me.ListView10 = New System.Windows.Forms.ListView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdMedCer = New System.Windows.Forms.Button()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.lblClaim = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdVercodeSave = New System.Windows.Forms.Button()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txtVerCODE = New System.Windows.Forms.TextBox()
        Me.chkDelService = New System.Windows.Forms.CheckBox()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.txtINSTYPE_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboINSTYPE_NEW = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lblSumPayAll = New System.Windows.Forms.Label()
        Me.lblSumPriceAll = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtACTUALPAY = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.PanelReferOut = New System.Windows.Forms.Panel()
        Me.cmdThaiRefer = New System.Windows.Forms.Button()
        Me.lblREFEROUTHOSP = New System.Windows.Forms.Label()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.cboCAUSEOUT = New System.Windows.Forms.ComboBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtCAUSEOUT = New System.Windows.Forms.MaskedTextBox()
        Me.txtREFEROUTHOSP = New System.Windows.Forms.MaskedTextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtTYPEOUT = New System.Windows.Forms.MaskedTextBox()
        Me.cboTYPEOUT = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cmdObserv = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.cmdPrintOther = New System.Windows.Forms.Button()
        Me.cmdCHARGE_REFRESH = New System.Windows.Forms.Button()
        Me.cmdAppoint = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPrintDrug = New System.Windows.Forms.Button()
        Me.cmdNewService = New System.Windows.Forms.Button()
        Me.cmdPrintMoney = New System.Windows.Forms.Button()
        Me.ListView13 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAddress = New System.Windows.Forms.TextBox()
        Me.picAlcohol = New System.Windows.Forms.PictureBox()
        Me.cmdFingerPrint = New System.Windows.Forms.Button()
        Me.picSmoke = New System.Windows.Forms.PictureBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.lblDeath = New System.Windows.Forms.Label()
        Me.cmdResult = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdComServ = New System.Windows.Forms.Button()
        Me.cmdRehab = New System.Windows.Forms.Button()
        Me.cmdChecklist = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.cmdSpecialPP = New System.Windows.Forms.Button()
        Me.cmdDental = New System.Windows.Forms.Button()
        Me.cmdChronicFU = New System.Windows.Forms.Button()
        Me.cmdNCDSCREEN = New System.Windows.Forms.Button()
        Me.cmdSurveillance = New System.Windows.Forms.Button()
        Me.cmdPostnatal = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.cmdNutrition = New System.Windows.Forms.Button()
        Me.cmdService = New System.Windows.Forms.Button()
        Me.cmdAnc = New System.Windows.Forms.Button()
        Me.cmdFP = New System.Windows.Forms.Button()
        Me.cmdEPI = New System.Windows.Forms.Button()
        Me.cmdSearchAppoint = New System.Windows.Forms.Button()
        Me.cmdServiceQueue = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCLINIC = New System.Windows.Forms.MaskedTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.txtTIME_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblINSID = New System.Windows.Forms.Label()
        Me.lblEXPIREDATE = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.STATUS_NHSO = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.cmdRight = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblINTYPE_OLD = New System.Windows.Forms.Label()
        Me.lblINTYPE_NEW = New System.Windows.Forms.Label()
        Me.lblSUB = New System.Windows.Forms.Label()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.cmdDATE_SERV = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.optServPlace1 = New System.Windows.Forms.RadioButton()
        Me.optServPlace2 = New System.Windows.Forms.RadioButton()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboCILNIC = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelPingpong.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PicSdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.txtProcedAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelReferOut.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picAlcohol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSmoke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHN
        '
        Me.txtHN.BackColor = System.Drawing.Color.Ivory
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(487, 22)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPID
        '
        Me.txtPID.BackColor = System.Drawing.Color.Ivory
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(83, 22)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลข ปชช."
        '
        'txtCID
        '
        Me.txtCID.BackColor = System.Drawing.Color.Ivory
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(83, 49)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 25)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(452, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(27, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "HN"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "PID"
        '
        'txtLName
        '
        Me.txtLName.BackColor = System.Drawing.Color.Ivory
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(487, 49)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(434, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.BackColor = System.Drawing.Color.Ivory
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(296, 49)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(270, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 267)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(868, 448)
        Me.TabControl1.TabIndex = 661
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.Label97)
        Me.TabPage5.Controls.Add(Me.ListView14)
        Me.TabPage5.Controls.Add(Me.Label88)
        Me.TabPage5.Controls.Add(Me.Label85)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.ListView1)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(860, 418)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "การตรวจร่างกาย (F2)"
        '
        'Label97
        '
        Me.Label97.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label97.AutoSize = True
        Me.Label97.ForeColor = System.Drawing.Color.Crimson
        Me.Label97.Location = New System.Drawing.Point(6, 390)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(89, 17)
        Me.Label97.TabIndex = 820
        Me.Label97.Text = "การประเมิน ADL"
        '
        'ListView14
        '
        Me.ListView14.FullRowSelect = True
        Me.ListView14.Location = New System.Drawing.Point(90, 73)
        Me.ListView14.Name = "ListView14"
        Me.ListView14.Size = New System.Drawing.Size(616, 244)
        Me.ListView14.TabIndex = 745
        Me.ListView14.UseCompatibleStateImageBehavior = False
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.ForeColor = System.Drawing.Color.Crimson
        Me.Label88.Location = New System.Drawing.Point(107, 172)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(202, 17)
        Me.Label88.TabIndex = 819
        Me.Label88.Text = "คัดกรองเบาหวานความดันครั้งสุดท้ายเมื่อ"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label85
        '
        Me.Label85.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label85.AutoSize = True
        Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label85.Location = New System.Drawing.Point(705, 172)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(140, 17)
        Me.Label85.TabIndex = 742
        Me.Label85.Text = "ดับเบิ้ลคลิกเพื่อดูรายละเอียด"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 172)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(102, 17)
        Me.Label42.TabIndex = 741
        Me.Label42.Text = "ประวัติการรับบริการ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(5, 189)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(842, 198)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.cmdChronic)
        Me.GroupBox2.Controls.Add(Me.cmdPI)
        Me.GroupBox2.Controls.Add(Me.cmdHealthStatus)
        Me.GroupBox2.Controls.Add(Me.Label98)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.cmdExam)
        Me.GroupBox2.Controls.Add(Me.PanelPingpong)
        Me.GroupBox2.Controls.Add(Me.Label94)
        Me.GroupBox2.Controls.Add(Me.cmdVitalSign)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.editAccident)
        Me.GroupBox2.Controls.Add(Me.editRefer)
        Me.GroupBox2.Controls.Add(Me.chkREFERIN)
        Me.GroupBox2.Controls.Add(Me.chkACCIDENT)
        Me.GroupBox2.Controls.Add(Me.cboTYPEIN)
        Me.GroupBox2.Controls.Add(Me.txtTYPEIN)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.txtHEADCIRCUM)
        Me.GroupBox2.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox2.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtRR)
        Me.GroupBox2.Controls.Add(Me.txtPR)
        Me.GroupBox2.Controls.Add(Me.txtDBP)
        Me.GroupBox2.Controls.Add(Me.txtSBP)
        Me.GroupBox2.Controls.Add(Me.txtBTEMP)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtCHIEFCOMP)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(842, 166)
        Me.GroupBox2.TabIndex = 663
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายะเอียดการตรวจร่างกาย"
        '
        'cmdChronic
        '
        Me.cmdChronic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChronic.Image = My.Resources.Resources.a_health
        Me.cmdChronic.Location = New System.Drawing.Point(374, 13)
        Me.cmdChronic.Name = "cmdChronic"
        Me.cmdChronic.Size = New System.Drawing.Size(112, 30)
        Me.cmdChronic.TabIndex = 955
        Me.cmdChronic.Text = "ข้อมูลโรคเรื้อรัง"
        Me.cmdChronic.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdChronic.UseVisualStyleBackColor = True
        '
        'cmdPI
        '
        Me.cmdPI.Image = My.Resources.Resources.a_check
        Me.cmdPI.Location = New System.Drawing.Point(707, 45)
        Me.cmdPI.Name = "cmdPI"
        Me.cmdPI.Size = New System.Drawing.Size(91, 28)
        Me.cmdPI.TabIndex = 954
        Me.cmdPI.Text = "PI,HI"
        Me.cmdPI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPI, "ประวัติการใช้ยาที่อื่น")
        Me.cmdPI.UseVisualStyleBackColor = True
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Image = My.Resources.Resources.a_charge
        Me.cmdHealthStatus.Location = New System.Drawing.Point(489, 13)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(108, 30)
        Me.cmdHealthStatus.TabIndex = 904
        Me.cmdHealthStatus.Text = "ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'Label98
        '
        Me.Label98.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label98.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label98.Location = New System.Drawing.Point(513, 131)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(125, 30)
        Me.Label98.TabIndex = 892
        Me.Label98.Text = "CVD risk"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.Image = My.Resources.Resources.a_mydata3
        Me.Button11.Location = New System.Drawing.Point(600, 13)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(112, 30)
        Me.Button11.TabIndex = 953
        Me.Button11.Text = "Hx ในเครือข่าย"
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button11, "ประวัติการใช้ยาที่อื่น")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'cmdExam
        '
        Me.cmdExam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExam.Image = My.Resources.Resources.a_search_person
        Me.cmdExam.Location = New System.Drawing.Point(713, 13)
        Me.cmdExam.Name = "cmdExam"
        Me.cmdExam.Size = New System.Drawing.Size(125, 30)
        Me.cmdExam.TabIndex = 893
        Me.cmdExam.Text = "การตรวจร่างกาย"
        Me.cmdExam.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdExam, "บันทึกการตรวจร่างกาย")
        Me.cmdExam.UseVisualStyleBackColor = True
        '
        'PanelPingpong
        '
        Me.PanelPingpong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPingpong.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPingpong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPingpong.Controls.Add(Me.Label95)
        Me.PanelPingpong.Location = New System.Drawing.Point(644, 131)
        Me.PanelPingpong.Name = "PanelPingpong"
        Me.PanelPingpong.Size = New System.Drawing.Size(83, 30)
        Me.PanelPingpong.TabIndex = 890
        Me.ToolTip1.SetToolTip(Me.PanelPingpong, "ปิงปอง 7 สี")
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(9, 5)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 17)
        Me.Label95.TabIndex = 891
        Me.Label95.Text = "ปิงปอง 7 สี"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(313, 106)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 17)
        Me.Label94.TabIndex = 889
        Me.Label94.Text = "(BMI = 23.0)"
        '
        'cmdVitalSign
        '
        Me.cmdVitalSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVitalSign.Image = My.Resources.Resources.a_vitalsign
        Me.cmdVitalSign.Location = New System.Drawing.Point(731, 131)
        Me.cmdVitalSign.Name = "cmdVitalSign"
        Me.cmdVitalSign.Size = New System.Drawing.Size(105, 30)
        Me.cmdVitalSign.TabIndex = 888
        Me.cmdVitalSign.Text = "Vital Sign"
        Me.cmdVitalSign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdVitalSign, "ประวีตื Vital Sign และ Lab")
        Me.cmdVitalSign.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtDBP2)
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.txtSBP2)
        Me.Panel2.Controls.Add(Me.Label92)
        Me.Panel2.Controls.Add(Me.Label91)
        Me.Panel2.Location = New System.Drawing.Point(567, 98)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(245, 30)
        Me.Panel2.TabIndex = 775
        '
        'txtDBP2
        '
        Me.txtDBP2.Location = New System.Drawing.Point(141, 5)
        Me.txtDBP2.MaxLength = 3
        Me.txtDBP2.Name = "txtDBP2"
        Me.txtDBP2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP2.TabIndex = 892
        Me.txtDBP2.Text = "0"
        Me.txtDBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(0, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(92, 17)
        Me.Label93.TabIndex = 888
        Me.Label93.Text = "ความดันเลือด (2)"
        '
        'txtSBP2
        '
        Me.txtSBP2.Location = New System.Drawing.Point(94, 5)
        Me.txtSBP2.MaxLength = 3
        Me.txtSBP2.Name = "txtSBP2"
        Me.txtSBP2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP2.TabIndex = 891
        Me.txtSBP2.Text = "0"
        Me.txtSBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(184, 8)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(47, 17)
        Me.Label92.TabIndex = 889
        Me.Label92.Text = "mmHg"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(133, 8)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(13, 17)
        Me.Label91.TabIndex = 890
        Me.Label91.Text = "/"
        '
        'editAccident
        '
        Me.editAccident.Image = My.Resources.Resources.a_edit4
        Me.editAccident.Location = New System.Drawing.Point(339, 13)
        Me.editAccident.Name = "editAccident"
        Me.editAccident.Size = New System.Drawing.Size(33, 30)
        Me.editAccident.TabIndex = 740
        Me.editAccident.UseVisualStyleBackColor = True
        '
        'editRefer
        '
        Me.editRefer.Image = My.Resources.Resources.a_edit4
        Me.editRefer.Location = New System.Drawing.Point(187, 13)
        Me.editRefer.Name = "editRefer"
        Me.editRefer.Size = New System.Drawing.Size(33, 30)
        Me.editRefer.TabIndex = 739
        Me.editRefer.UseVisualStyleBackColor = True
        '
        'chkREFERIN
        '
        Me.chkREFERIN.AutoSize = True
        Me.chkREFERIN.Location = New System.Drawing.Point(85, 18)
        Me.chkREFERIN.Name = "chkREFERIN"
        Me.chkREFERIN.Size = New System.Drawing.Size(105, 21)
        Me.chkREFERIN.TabIndex = 738
        Me.chkREFERIN.Text = "รับจากการส่งต่อ"
        Me.chkREFERIN.UseVisualStyleBackColor = True
        '
        'chkACCIDENT
        '
        Me.chkACCIDENT.AutoSize = True
        Me.chkACCIDENT.Location = New System.Drawing.Point(226, 18)
        Me.chkACCIDENT.Name = "chkACCIDENT"
        Me.chkACCIDENT.Size = New System.Drawing.Size(112, 21)
        Me.chkACCIDENT.TabIndex = 737
        Me.chkACCIDENT.Text = "เป็นผู้ป่วยอุบัติเหตุ"
        Me.chkACCIDENT.UseVisualStyleBackColor = True
        '
        'cboTYPEIN
        '
        Me.cboTYPEIN.FormattingEnabled = True
        Me.cboTYPEIN.Location = New System.Drawing.Point(187, 134)
        Me.cboTYPEIN.Name = "cboTYPEIN"
        Me.cboTYPEIN.Size = New System.Drawing.Size(317, 25)
        Me.cboTYPEIN.TabIndex = 735
        '
        'txtTYPEIN
        '
        Me.txtTYPEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEIN.HidePromptOnLeave = True
        Me.txtTYPEIN.Location = New System.Drawing.Point(138, 134)
        Me.txtTYPEIN.Mask = "0"
        Me.txtTYPEIN.Name = "txtTYPEIN"
        Me.txtTYPEIN.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPEIN.TabIndex = 736
        Me.txtTYPEIN.Text = "1"
        Me.txtTYPEIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEIN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(14, 137)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(121, 17)
        Me.Label37.TabIndex = 734
        Me.Label37.Text = "ประเภทการมารับบริการ"
        '
        'txtHEADCIRCUM
        '
        Me.txtHEADCIRCUM.Location = New System.Drawing.Point(661, 101)
        Me.txtHEADCIRCUM.MaxLength = 3
        Me.txtHEADCIRCUM.Name = "txtHEADCIRCUM"
        Me.txtHEADCIRCUM.Size = New System.Drawing.Size(40, 25)
        Me.txtHEADCIRCUM.TabIndex = 733
        Me.txtHEADCIRCUM.Text = "0"
        Me.txtHEADCIRCUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.Location = New System.Drawing.Point(464, 102)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 732
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(238, 102)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 731
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(85, 102)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 730
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRR
        '
        Me.txtRR.Location = New System.Drawing.Point(661, 73)
        Me.txtRR.MaxLength = 3
        Me.txtRR.Name = "txtRR"
        Me.txtRR.Size = New System.Drawing.Size(40, 25)
        Me.txtRR.TabIndex = 729
        Me.txtRR.Text = "0"
        Me.txtRR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPR
        '
        Me.txtPR.Location = New System.Drawing.Point(464, 73)
        Me.txtPR.MaxLength = 3
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(40, 25)
        Me.txtPR.TabIndex = 728
        Me.txtPR.Text = "0"
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDBP
        '
        Me.txtDBP.Location = New System.Drawing.Point(284, 73)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP.TabIndex = 727
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.Location = New System.Drawing.Point(238, 73)
        Me.txtSBP.MaxLength = 3
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP.TabIndex = 726
        Me.txtSBP.Text = "0"
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBTEMP
        '
        Me.txtBTEMP.Location = New System.Drawing.Point(85, 73)
        Me.txtBTEMP.MaxLength = 4
        Me.txtBTEMP.Name = "txtBTEMP"
        Me.txtBTEMP.Size = New System.Drawing.Size(40, 25)
        Me.txtBTEMP.TabIndex = 725
        Me.txtBTEMP.Text = "0.0"
        Me.txtBTEMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(707, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 17)
        Me.Label14.TabIndex = 724
        Me.Label14.Text = "เซนติเมตร"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(584, 106)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 17)
        Me.Label15.TabIndex = 723
        Me.Label15.Text = "เส้นรอบศีรษะ"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(510, 106)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(25, 17)
        Me.Label16.TabIndex = 722
        Me.Label16.Text = "cm"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(417, 106)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 17)
        Me.Label17.TabIndex = 721
        Me.Label17.Text = "รอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(284, 106)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 720
        Me.Label26.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(192, 106)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 719
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(131, 106)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 17)
        Me.Label23.TabIndex = 718
        Me.Label23.Text = "Kg."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(35, 106)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 717
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(711, 77)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 17)
        Me.Label21.TabIndex = 716
        Me.Label21.Text = "ครั้ง/นาที"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(615, 77)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 17)
        Me.Label22.TabIndex = 715
        Me.Label22.Text = "หายใจ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(508, 77)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 17)
        Me.Label19.TabIndex = 714
        Me.Label19.Text = "ครั้ง/นาที"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(423, 77)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 17)
        Me.Label20.TabIndex = 713
        Me.Label20.Text = "ชีพจร"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(276, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 712
        Me.Label18.Text = "/"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(330, 77)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 711
        Me.Label31.Text = "mmHg"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(160, 77)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 17)
        Me.Label34.TabIndex = 710
        Me.Label34.Text = "ความดันเลือด"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(131, 77)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(16, 17)
        Me.Label35.TabIndex = 709
        Me.Label35.Text = "C"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(30, 77)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 17)
        Me.Label36.TabIndex = 708
        Me.Label36.Text = "อุณหภูมิ"
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(85, 45)
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(616, 25)
        Me.txtCHIEFCOMP.TabIndex = 666
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 666
        Me.Label13.Text = "อาการสำคัญ"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label99)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
