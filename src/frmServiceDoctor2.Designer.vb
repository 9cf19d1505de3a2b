Partial Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    'หมายเหตุ: ขั้นตอนต่อไปนี้จำเป็นสำหรับ Windows Form Designer
    'สามารถแก้ไขด้วยโปรแกรมออกแบบฟอร์มของ Windows  
    'อย่าสร้างหรือแก้ไขด้วยตัวประมวลผลโค้ด
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServiceDoctor2))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblINSID = New System.Windows.Forms.Label()
        Me.STATUS_NHSO = New System.Windows.Forms.Label()
        Me.lblINTYPE_OLD = New System.Windows.Forms.Label()
        Me.lblINTYPE_NEW = New System.Windows.Forms.Label()
        Me.lblSUB = New System.Windows.Forms.Label()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ประวัติการเจ็บป่วย = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtOPER = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox()
        Me.txtHI = New System.Windows.Forms.TextBox()
        Me.txtPI = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDtx = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtBTEMP = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDBP2 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtSBP2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtRR = New System.Windows.Forms.TextBox()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdVitalSign = New System.Windows.Forms.Button()
        Me.cmdPhysicalExam = New System.Windows.Forms.Button()
        Me.PanelPingpong = New System.Windows.Forms.Panel()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.ListView6 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDx_Remark = New System.Windows.Forms.TextBox()
        Me.txtPDxDesc = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdPDx = New System.Windows.Forms.Button()
        Me.txtPDx = New System.Windows.Forms.TextBox()
        Me.picPdx = New System.Windows.Forms.PictureBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtSDx = New System.Windows.Forms.TextBox()
        Me.txtSdxDesc = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cmdSdx = New System.Windows.Forms.Button()
        Me.cboDIAGTYPE = New System.Windows.Forms.ComboBox()
        Me.PicSdx = New System.Windows.Forms.PictureBox()
        Me.txtDIAGTYPE = New System.Windows.Forms.TextBox()
        Me.cmdDiagDel = New System.Windows.Forms.Button()
        Me.cmdDiagAdd = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtDrugAmountEdit = New System.Windows.Forms.TextBox()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtDose2 = New System.Windows.Forms.TextBox()
        Me.txtDose1 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.cmdDrugSearch = New System.Windows.Forms.Button()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtDrugPAY = New System.Windows.Forms.TextBox()
        Me.txtDrugAMOUNT = New System.Windows.Forms.TextBox()
        Me.cmdDrugDoseEdit = New System.Windows.Forms.Button()
        Me.lblDrugPrice = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.txtSunDrugPrice = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lblDrugAllergy = New System.Windows.Forms.Label()
        Me.ListView4 = New System.Windows.Forms.ListView()
        Me.cmdDrugDel = New System.Windows.Forms.Button()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkProPrice = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.txtCHARGEITEM = New System.Windows.Forms.TextBox()
        Me.txtSERVICECOST = New System.Windows.Forms.TextBox()
        Me.txtDENTAL = New System.Windows.Forms.TextBox()
        Me.ListView7 = New System.Windows.Forms.ListView()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtSumPrice = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cmdWound = New System.Windows.Forms.Button()
        Me.txtProcedDesc = New System.Windows.Forms.TextBox()
        Me.txtPROVIDER2 = New System.Windows.Forms.TextBox()
        Me.txtSERVICEPRICE = New System.Windows.Forms.TextBox()
        Me.txtPROCEDCODE = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cboPROVIDER2 = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmdProcSearch = New System.Windows.Forms.Button()
        Me.cmdDental = New System.Windows.Forms.Button()
        Me.cmdDelPx = New System.Windows.Forms.Button()
        Me.cmdAddPx = New System.Windows.Forms.Button()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cboLabResult = New System.Windows.Forms.ComboBox()
        Me.txtSumLabPrice = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtLABCODE = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.lblLabPrice = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmdLABADD = New System.Windows.Forms.Button()
        Me.txtLAB = New System.Windows.Forms.TextBox()
        Me.lblLABUNIT = New System.Windows.Forms.Label()
        Me.ListView11 = New System.Windows.Forms.ListView()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdDtx = New System.Windows.Forms.Button()
        Me.cmdLabResult = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmdLabSearch = New System.Windows.Forms.Button()
        Me.cmdLabDel = New System.Windows.Forms.Button()
        Me.txtLABRESULT = New System.Windows.Forms.TextBox()
        Me.ListView9 = New System.Windows.Forms.ListView()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtSumOtherPrice = New System.Windows.Forms.TextBox()
        Me.ListView10 = New System.Windows.Forms.ListView()
        Me.PanelReferOut = New System.Windows.Forms.Panel()
        Me.lblREFEROUTHOSP = New System.Windows.Forms.Label()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.cboCAUSEOUT = New System.Windows.Forms.ComboBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtCAUSEOUT = New System.Windows.Forms.MaskedTextBox()
        Me.txtREFEROUTHOSP = New System.Windows.Forms.MaskedTextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.lblSumPayAll = New System.Windows.Forms.Label()
        Me.lblSumPriceAll = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtACTUALPAY = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.ListView13 = New System.Windows.Forms.ListView()
        Me.txtINSTYPE_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboINSTYPE_NEW = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtTYPEOUT = New System.Windows.Forms.MaskedTextBox()
        Me.cboTYPEOUT = New System.Windows.Forms.ComboBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTIME_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtCLINIC = New System.Windows.Forms.MaskedTextBox()
        Me.chkDrugStock = New System.Windows.Forms.CheckBox()
        Me.txtDoseCode = New System.Windows.Forms.TextBox()
        Me.ListView99 = New System.Windows.Forms.ListView()
        Me.chkMedService = New System.Windows.Forms.CheckBox()
        Me.txtTYPEIN = New System.Windows.Forms.MaskedTextBox()
        Me.chkREFERIN = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdWarning = New System.Windows.Forms.Button()
        Me.cmdAppoint = New System.Windows.Forms.Button()
        Me.cmdLABappoint = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdRxHx = New System.Windows.Forms.Button()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.cmdHxDx = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdServiceQueue = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ประวัติการเจ็บป่วย.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelPingpong.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicSdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.PanelReferOut.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtPID)
        Me.GroupBox1.Controls.Add(Me.txtHN)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.txtBIRTH)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(883, 103)
        Me.GroupBox1.TabIndex = 665
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
        '
        'txtPID
        '
        Me.txtPID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(53, 27)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 668
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(693, 25)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(150, 25)
        Me.txtHN.TabIndex = 669
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHN.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(409, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 17)
        Me.Label12.TabIndex = 667
        Me.Label12.Text = "เลขที่บัตรประชาชน"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(23, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(27, 17)
        Me.Label25.TabIndex = 666
        Me.Label25.Text = "HN"
        '
        'txtCID
        '
        Me.txtCID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(515, 25)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(138, 25)
        Me.txtCID.TabIndex = 665
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(693, 65)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(150, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(515, 65)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(138, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(662, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(439, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(53, 64)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(187, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(245, 64)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(172, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblINSID)
        Me.GroupBox3.Controls.Add(Me.STATUS_NHSO)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_OLD)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_NEW)
        Me.GroupBox3.Controls.Add(Me.lblSUB)
        Me.GroupBox3.Controls.Add(Me.lblMAIN)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 151)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(883, 84)
        Me.GroupBox3.TabIndex = 988
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ข้อมูลสิทธิการรักษา"
        '
        'lblINSID
        '
        Me.lblINSID.AutoSize = True
        Me.lblINSID.ForeColor = System.Drawing.Color.Blue
        Me.lblINSID.Location = New System.Drawing.Point(662, 46)
        Me.lblINSID.Name = "lblINSID"
        Me.lblINSID.Size = New System.Drawing.Size(53, 17)
        Me.lblINSID.TabIndex = 793
        Me.lblINSID.Text = "Label23"
        Me.lblINSID.Visible = False
        '
        'STATUS_NHSO
        '
        Me.STATUS_NHSO.AutoSize = True
        Me.STATUS_NHSO.ForeColor = System.Drawing.Color.Blue
        Me.STATUS_NHSO.Location = New System.Drawing.Point(662, 30)
        Me.STATUS_NHSO.Name = "STATUS_NHSO"
        Me.STATUS_NHSO.Size = New System.Drawing.Size(53, 17)
        Me.STATUS_NHSO.TabIndex = 903
        Me.STATUS_NHSO.Text = "Label23"
        Me.STATUS_NHSO.Visible = False
        '
        'lblINTYPE_OLD
        '
        Me.lblINTYPE_OLD.AutoSize = True
        Me.lblINTYPE_OLD.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_OLD.Location = New System.Drawing.Point(505, 30)
        Me.lblINTYPE_OLD.Name = "lblINTYPE_OLD"
        Me.lblINTYPE_OLD.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_OLD.TabIndex = 684
        Me.lblINTYPE_OLD.Text = "Label23"
        '
        'lblINTYPE_NEW
        '
        Me.lblINTYPE_NEW.AutoSize = True
        Me.lblINTYPE_NEW.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_NEW.Location = New System.Drawing.Point(100, 30)
        Me.lblINTYPE_NEW.Name = "lblINTYPE_NEW"
        Me.lblINTYPE_NEW.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_NEW.TabIndex = 683
        Me.lblINTYPE_NEW.Text = "Label23"
        '
        'lblSUB
        '
        Me.lblSUB.AutoSize = True
        Me.lblSUB.ForeColor = System.Drawing.Color.Blue
        Me.lblSUB.Location = New System.Drawing.Point(557, 56)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(53, 17)
        Me.lblSUB.TabIndex = 682
        Me.lblSUB.Text = "Label23"
        '
        'lblMAIN
        '
        Me.lblMAIN.AutoSize = True
        Me.lblMAIN.ForeColor = System.Drawing.Color.Blue
        Me.lblMAIN.Location = New System.Drawing.Point(128, 56)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(53, 17)
        Me.lblMAIN.TabIndex = 681
        Me.lblMAIN.Text = "Label23"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(17, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(76, 17)
        Me.Label32.TabIndex = 666
        Me.Label32.Text = "สิทธิการรักษา"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(17, 55)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(100, 17)
        Me.Label61.TabIndex = 676
        Me.Label61.Text = "สถานพยาบาลหลัก"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(450, 56)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(96, 17)
        Me.Label63.TabIndex = 678
        Me.Label63.Text = "สถานพยาบาลรอง"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(450, 30)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(51, 17)
        Me.Label34.TabIndex = 667
        Me.Label34.Text = "สิทธิย่อย"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(12, 271)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(887, 404)
        Me.TabControl1.TabIndex = 989
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ประวัติการเจ็บป่วย)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.cmdVitalSign)
        Me.TabPage1.Controls.Add(Me.cmdPhysicalExam)
        Me.TabPage1.Controls.Add(Me.PanelPingpong)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(879, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "การตรวจร่างก่าย [F2]"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ประวัติการเจ็บป่วย
        '
        Me.ประวัติการเจ็บป่วย.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.Label13)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.Label89)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.txtOPER)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.Label3)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.Label2)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.txtCHIEFCOMP)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.txtHI)
        Me.ประวัติการเจ็บป่วย.Controls.Add(Me.txtPI)
        Me.ประวัติการเจ็บป่วย.Location = New System.Drawing.Point(11, 154)
        Me.ประวัติการเจ็บป่วย.Name = "ประวัติการเจ็บป่วย"
        Me.ประวัติการเจ็บป่วย.Size = New System.Drawing.Size(710, 197)
        Me.ประวัติการเจ็บป่วย.TabIndex = 1034
        Me.ประวัติการเจ็บป่วย.TabStop = False
        Me.ประวัติการเจ็บป่วย.Text = "ประวัติการเจ็บป่วย"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(76, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 1025
        Me.Label13.Text = "อาการสำคัญ"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(39, 46)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(104, 17)
        Me.Label89.TabIndex = 1028
        Me.Label89.Text = "การเจ็บป่วยปัจจุบัน "
        '
        'txtOPER
        '
        Me.txtOPER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOPER.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtOPER.Location = New System.Drawing.Point(156, 136)
        Me.txtOPER.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOPER.Multiline = True
        Me.txtOPER.Name = "txtOPER"
        Me.txtOPER.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOPER.Size = New System.Drawing.Size(541, 56)
        Me.txtOPER.TabIndex = 1031
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 17)
        Me.Label3.TabIndex = 1030
        Me.Label3.Text = "ประวัติการเจ็บป่วยในอดีต"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(61, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 17)
        Me.Label2.TabIndex = 1032
        Me.Label2.Text = "ประวัติการผ่าตัด"
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(157, 16)
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(540, 25)
        Me.txtCHIEFCOMP.TabIndex = 1026
        '
        'txtHI
        '
        Me.txtHI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHI.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtHI.Location = New System.Drawing.Point(156, 64)
        Me.txtHI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHI.Multiline = True
        Me.txtHI.Name = "txtHI"
        Me.txtHI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHI.Size = New System.Drawing.Size(541, 62)
        Me.txtHI.TabIndex = 1029
        '
        'txtPI
        '
        Me.txtPI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPI.Location = New System.Drawing.Point(156, 46)
        Me.txtPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPI.Multiline = True
        Me.txtPI.Name = "txtPI"
        Me.txtPI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPI.Size = New System.Drawing.Size(541, 10)
        Me.txtPI.TabIndex = 1027
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.txtDtx)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtBTEMP)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label94)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtHEADCIRCUM)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txtRR)
        Me.GroupBox2.Controls.Add(Me.txtSBP)
        Me.GroupBox2.Controls.Add(Me.txtPR)
        Me.GroupBox2.Controls.Add(Me.txtDBP)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(710, 139)
        Me.GroupBox2.TabIndex = 1033
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การตรวจวัดสัญญาณชีพ"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(486, 99)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 17)
        Me.Label35.TabIndex = 1025
        Me.Label35.Text = "DTX"
        '
        'txtDtx
        '
        Me.txtDtx.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDtx.Location = New System.Drawing.Point(524, 96)
        Me.txtDtx.MaxLength = 3
        Me.txtDtx.Name = "txtDtx"
        Me.txtDtx.Size = New System.Drawing.Size(87, 25)
        Me.txtDtx.TabIndex = 1027
        Me.txtDtx.Text = "0.00"
        Me.txtDtx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(613, 100)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 17)
        Me.Label36.TabIndex = 1026
        Me.Label36.Text = "mg%"
        '
        'txtBTEMP
        '
        Me.txtBTEMP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBTEMP.Location = New System.Drawing.Point(156, 30)
        Me.txtBTEMP.MaxLength = 4
        Me.txtBTEMP.Name = "txtBTEMP"
        Me.txtBTEMP.Size = New System.Drawing.Size(40, 25)
        Me.txtBTEMP.TabIndex = 1013
        Me.txtBTEMP.Text = "0.0"
        Me.txtBTEMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(99, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 17)
        Me.Label14.TabIndex = 996
        Me.Label14.Text = "อุณหภูมิ"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(202, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 17)
        Me.Label15.TabIndex = 997
        Me.Label15.Text = "C"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(296, 33)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 17)
        Me.Label17.TabIndex = 998
        Me.Label17.Text = "BP 1"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(433, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 17)
        Me.Label16.TabIndex = 999
        Me.Label16.Text = "mmHg"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(112, 67)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 17)
        Me.Label20.TabIndex = 1001
        Me.Label20.Text = "ชีพจร"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(201, 67)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 17)
        Me.Label19.TabIndex = 1002
        Me.Label19.Text = "ครั้ง/นาที"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(290, 67)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 17)
        Me.Label22.TabIndex = 1003
        Me.Label22.Text = "หายใจ"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(385, 67)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 17)
        Me.Label21.TabIndex = 1004
        Me.Label21.Text = "ครั้ง/นาที"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(476, 67)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 1005
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(617, 67)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 17)
        Me.Label94.TabIndex = 1024
        Me.Label94.Text = "(BMI = 23.0)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(571, 67)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 1006
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(106, 99)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 1007
        Me.Label27.Text = "ส่วนสูง"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtDBP2)
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.txtSBP2)
        Me.Panel2.Controls.Add(Me.Label92)
        Me.Panel2.Controls.Add(Me.Label91)
        Me.Panel2.Location = New System.Drawing.Point(484, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(180, 30)
        Me.Panel2.TabIndex = 1022
        '
        'txtDBP2
        '
        Me.txtDBP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDBP2.Location = New System.Drawing.Point(87, 4)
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
        Me.Label93.Location = New System.Drawing.Point(5, 6)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(29, 17)
        Me.Label93.TabIndex = 888
        Me.Label93.Text = "BP2"
        '
        'txtSBP2
        '
        Me.txtSBP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSBP2.Location = New System.Drawing.Point(40, 4)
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
        Me.Label92.Location = New System.Drawing.Point(130, 7)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(47, 17)
        Me.Label92.TabIndex = 889
        Me.Label92.Text = "mmHg"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(79, 7)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(13, 17)
        Me.Label91.TabIndex = 890
        Me.Label91.Text = "/"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(202, 99)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 1008
        Me.Label26.Text = "cm"
        '
        'txtHEADCIRCUM
        '
        Me.txtHEADCIRCUM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHEADCIRCUM.Location = New System.Drawing.Point(574, 30)
        Me.txtHEADCIRCUM.MaxLength = 3
        Me.txtHEADCIRCUM.Name = "txtHEADCIRCUM"
        Me.txtHEADCIRCUM.Size = New System.Drawing.Size(40, 25)
        Me.txtHEADCIRCUM.TabIndex = 1021
        Me.txtHEADCIRCUM.Text = "0"
        Me.txtHEADCIRCUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(265, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 17)
        Me.Label7.TabIndex = 1009
        Me.Label7.Text = "เส้นรอบเอว"
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWAIST_CM.Location = New System.Drawing.Point(336, 96)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 1020
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(383, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 17)
        Me.Label4.TabIndex = 1010
        Me.Label4.Text = "cm"
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHEIGHT.Location = New System.Drawing.Point(156, 96)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 1019
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(491, 33)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 17)
        Me.Label29.TabIndex = 1011
        Me.Label29.Text = "เส้นรอบศีรษะ"
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWEIGHT.Location = New System.Drawing.Point(525, 64)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 1018
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(626, 33)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(25, 17)
        Me.Label28.TabIndex = 1012
        Me.Label28.Text = "cm"
        '
        'txtRR
        '
        Me.txtRR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRR.Location = New System.Drawing.Point(335, 64)
        Me.txtRR.MaxLength = 3
        Me.txtRR.Name = "txtRR"
        Me.txtRR.Size = New System.Drawing.Size(40, 25)
        Me.txtRR.TabIndex = 1017
        Me.txtRR.Text = "0"
        Me.txtRR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSBP.Location = New System.Drawing.Point(335, 30)
        Me.txtSBP.MaxLength = 3
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP.TabIndex = 1014
        Me.txtSBP.Text = "0"
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPR
        '
        Me.txtPR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPR.Location = New System.Drawing.Point(156, 64)
        Me.txtPR.MaxLength = 3
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(40, 25)
        Me.txtPR.TabIndex = 1016
        Me.txtPR.Text = "0"
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDBP
        '
        Me.txtDBP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDBP.Location = New System.Drawing.Point(387, 30)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP.TabIndex = 1015
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(376, 33)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 1000
        Me.Label18.Text = "/"
        '
        'cmdVitalSign
        '
        Me.cmdVitalSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVitalSign.Image = My.Resources.Resources.a_vitalsign
        Me.cmdVitalSign.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVitalSign.Location = New System.Drawing.Point(731, 58)
        Me.cmdVitalSign.Name = "cmdVitalSign"
        Me.cmdVitalSign.Size = New System.Drawing.Size(137, 35)
        Me.cmdVitalSign.TabIndex = 1026
        Me.cmdVitalSign.Text = "ประวัติ Vital Signs"
        Me.cmdVitalSign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVitalSign.UseVisualStyleBackColor = True
        '
        'cmdPhysicalExam
        '
        Me.cmdPhysicalExam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPhysicalExam.Image = My.Resources.Resources.a_edit4
        Me.cmdPhysicalExam.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPhysicalExam.Location = New System.Drawing.Point(731, 17)
        Me.cmdPhysicalExam.Name = "cmdPhysicalExam"
        Me.cmdPhysicalExam.Size = New System.Drawing.Size(137, 35)
        Me.cmdPhysicalExam.TabIndex = 1025
        Me.cmdPhysicalExam.Text = "บันทึกตรวจร่างกาย"
        Me.cmdPhysicalExam.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPhysicalExam.UseVisualStyleBackColor = True
        '
        'PanelPingpong
        '
        Me.PanelPingpong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPingpong.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPingpong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPingpong.Controls.Add(Me.Label95)
        Me.PanelPingpong.Location = New System.Drawing.Point(731, 101)
        Me.PanelPingpong.Name = "PanelPingpong"
        Me.PanelPingpong.Size = New System.Drawing.Size(137, 35)
        Me.PanelPingpong.TabIndex = 1023
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(32, 8)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 17)
        Me.Label95.TabIndex = 891
        Me.Label95.Text = "ปิงปอง 7 สี"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ListView5)
        Me.TabPage2.Controls.Add(Me.ListView6)
        Me.TabPage2.Controls.Add(Me.ListView2)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.cmdDiagDel)
        Me.TabPage2.Controls.Add(Me.cmdDiagAdd)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(879, 374)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "การวินิจฉัย [F3]"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ListView5
        '
        Me.ListView5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(138, 104)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(653, 247)
        Me.ListView5.TabIndex = 790
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'ListView6
        '
        Me.ListView6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView6.FullRowSelect = True
        Me.ListView6.Location = New System.Drawing.Point(142, 186)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Size = New System.Drawing.Size(653, 235)
        Me.ListView6.TabIndex = 791
        Me.ListView6.UseCompatibleStateImageBehavior = False
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(10, 276)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(857, 85)
        Me.ListView2.TabIndex = 799
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.txtDx_Remark)
        Me.GroupBox4.Controls.Add(Me.txtPDxDesc)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.cmdPDx)
        Me.GroupBox4.Controls.Add(Me.txtPDx)
        Me.GroupBox4.Controls.Add(Me.picPdx)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(857, 122)
        Me.GroupBox4.TabIndex = 802
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "คำวินิจฉัยและรหัสวินิฉัยหลัก"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(16, 29)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(57, 17)
        Me.Label30.TabIndex = 953
        Me.Label30.Text = "คำวินิจฉัย"
        '
        'txtDx_Remark
        '
        Me.txtDx_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark.BackColor = System.Drawing.Color.White
        Me.txtDx_Remark.Location = New System.Drawing.Point(128, 29)
        Me.txtDx_Remark.Multiline = True
        Me.txtDx_Remark.Name = "txtDx_Remark"
        Me.txtDx_Remark.Size = New System.Drawing.Size(654, 39)
        Me.txtDx_Remark.TabIndex = 952
        '
        'txtPDxDesc
        '
        Me.txtPDxDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPDxDesc.Location = New System.Drawing.Point(189, 74)
        Me.txtPDxDesc.Name = "txtPDxDesc"
        Me.txtPDxDesc.Size = New System.Drawing.Size(593, 25)
        Me.txtPDxDesc.TabIndex = 792
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 784
        Me.Label10.Text = "การวินิจฉัยโรคหลัก"
        '
        'cmdPDx
        '
        Me.cmdPDx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPDx.Image = My.Resources.Resources.a_search
        Me.cmdPDx.Location = New System.Drawing.Point(788, 72)
        Me.cmdPDx.Name = "cmdPDx"
        Me.cmdPDx.Size = New System.Drawing.Size(33, 27)
        Me.cmdPDx.TabIndex = 797
        Me.cmdPDx.UseVisualStyleBackColor = True
        '
        'txtPDx
        '
        Me.txtPDx.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPDx.Location = New System.Drawing.Point(128, 74)
        Me.txtPDx.Name = "txtPDx"
        Me.txtPDx.Size = New System.Drawing.Size(56, 25)
        Me.txtPDx.TabIndex = 785
        Me.txtPDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'picPdx
        '
        Me.picPdx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPdx.Image = CType(resources.GetObject("picPdx.Image"), System.Drawing.Image)
        Me.picPdx.Location = New System.Drawing.Point(826, 75)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 794
        Me.picPdx.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(9, 257)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(121, 17)
        Me.Label31.TabIndex = 954
        Me.Label31.Text = "รายการรหัสวินิจฉัยรอง"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.txtSDx)
        Me.GroupBox5.Controls.Add(Me.txtSdxDesc)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.cmdSdx)
        Me.GroupBox5.Controls.Add(Me.cboDIAGTYPE)
        Me.GroupBox5.Controls.Add(Me.PicSdx)
        Me.GroupBox5.Controls.Add(Me.txtDIAGTYPE)
        Me.GroupBox5.Location = New System.Drawing.Point(10, 134)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(857, 100)
        Me.GroupBox5.TabIndex = 955
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "บันทึกการวินิจฉัยรอง"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(16, 31)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(97, 17)
        Me.Label38.TabIndex = 786
        Me.Label38.Text = "การวินิจฉัยโรครอง"
        '
        'txtSDx
        '
        Me.txtSDx.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSDx.Location = New System.Drawing.Point(129, 28)
        Me.txtSDx.Name = "txtSDx"
        Me.txtSDx.Size = New System.Drawing.Size(56, 25)
        Me.txtSDx.TabIndex = 787
        Me.txtSDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSdxDesc
        '
        Me.txtSdxDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSdxDesc.Location = New System.Drawing.Point(191, 28)
        Me.txtSdxDesc.Name = "txtSdxDesc"
        Me.txtSdxDesc.Size = New System.Drawing.Size(594, 25)
        Me.txtSdxDesc.TabIndex = 793
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(14, 62)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(133, 17)
        Me.Label43.TabIndex = 789
        Me.Label43.Text = "ประเภทการวินิจฉัยโรครอง"
        '
        'cmdSdx
        '
        Me.cmdSdx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSdx.Image = My.Resources.Resources.a_search
        Me.cmdSdx.Location = New System.Drawing.Point(788, 26)
        Me.cmdSdx.Name = "cmdSdx"
        Me.cmdSdx.Size = New System.Drawing.Size(33, 27)
        Me.cmdSdx.TabIndex = 798
        Me.cmdSdx.UseVisualStyleBackColor = True
        '
        'cboDIAGTYPE
        '
        Me.cboDIAGTYPE.FormattingEnabled = True
        Me.cboDIAGTYPE.Items.AddRange(New Object() {"2 = การวินิจฉัยโรคร่วม (CO-MORBIDITY)", "3 = การวินิจฉัยโรคแทรก (COMPLICATION)", "4 = อื่นๆ (OTHER)", "5 = สาเหตุภายนอก (EXTERNAL CAUSE)"})
        Me.cboDIAGTYPE.Location = New System.Drawing.Point(231, 59)
        Me.cboDIAGTYPE.Name = "cboDIAGTYPE"
        Me.cboDIAGTYPE.Size = New System.Drawing.Size(432, 25)
        Me.cboDIAGTYPE.TabIndex = 788
        '
        'PicSdx
        '
        Me.PicSdx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSdx.Image = CType(resources.GetObject("PicSdx.Image"), System.Drawing.Image)
        Me.PicSdx.Location = New System.Drawing.Point(827, 29)
        Me.PicSdx.Name = "PicSdx"
        Me.PicSdx.Size = New System.Drawing.Size(23, 22)
        Me.PicSdx.TabIndex = 795
        Me.PicSdx.TabStop = False
        '
        'txtDIAGTYPE
        '
        Me.txtDIAGTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDIAGTYPE.Location = New System.Drawing.Point(166, 59)
        Me.txtDIAGTYPE.MaxLength = 1
        Me.txtDIAGTYPE.Name = "txtDIAGTYPE"
        Me.txtDIAGTYPE.Size = New System.Drawing.Size(56, 25)
        Me.txtDIAGTYPE.TabIndex = 796
        Me.txtDIAGTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdDiagDel
        '
        Me.cmdDiagDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagDel.Image = My.Resources.Resources.a_minus
        Me.cmdDiagDel.Location = New System.Drawing.Point(827, 242)
        Me.cmdDiagDel.Name = "cmdDiagDel"
        Me.cmdDiagDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagDel.TabIndex = 801
        Me.cmdDiagDel.UseVisualStyleBackColor = True
        '
        'cmdDiagAdd
        '
        Me.cmdDiagAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagAdd.Image = My.Resources.Resources.a_add
        Me.cmdDiagAdd.Location = New System.Drawing.Point(781, 242)
        Me.cmdDiagAdd.Name = "cmdDiagAdd"
        Me.cmdDiagAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagAdd.TabIndex = 800
        Me.cmdDiagAdd.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtDrugAmountEdit)
        Me.TabPage3.Controls.Add(Me.ListView8)
        Me.TabPage3.Controls.Add(Me.ListView1)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.txtSunDrugPrice)
        Me.TabPage3.Controls.Add(Me.Label51)
        Me.TabPage3.Controls.Add(Me.Label52)
        Me.TabPage3.Controls.Add(Me.lblDrugAllergy)
        Me.TabPage3.Controls.Add(Me.ListView4)
        Me.TabPage3.Controls.Add(Me.cmdDrugDel)
        Me.TabPage3.Controls.Add(Me.cmdDrugAdd)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(879, 374)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "จ่ายยา [F4]"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtDrugAmountEdit
        '
        Me.txtDrugAmountEdit.Location = New System.Drawing.Point(9, 158)
        Me.txtDrugAmountEdit.Name = "txtDrugAmountEdit"
        Me.txtDrugAmountEdit.Size = New System.Drawing.Size(100, 25)
        Me.txtDrugAmountEdit.TabIndex = 1035
        Me.txtDrugAmountEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDrugAmountEdit.Visible = False
        '
        'ListView8
        '
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(99, 77)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(660, 261)
        Me.ListView8.TabIndex = 863
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'ListView1
        '
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(100, 107)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(660, 231)
        Me.ListView1.TabIndex = 879
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.txtDose2)
        Me.GroupBox6.Controls.Add(Me.txtDose1)
        Me.GroupBox6.Controls.Add(Me.Label50)
        Me.GroupBox6.Controls.Add(Me.txtDNAME)
        Me.GroupBox6.Controls.Add(Me.cmdDrugSearch)
        Me.GroupBox6.Controls.Add(Me.Label87)
        Me.GroupBox6.Controls.Add(Me.txtDrugPAY)
        Me.GroupBox6.Controls.Add(Me.txtDrugAMOUNT)
        Me.GroupBox6.Controls.Add(Me.cmdDrugDoseEdit)
        Me.GroupBox6.Controls.Add(Me.lblDrugPrice)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.Label54)
        Me.GroupBox6.Controls.Add(Me.Label56)
        Me.GroupBox6.Controls.Add(Me.lblUnit)
        Me.GroupBox6.Location = New System.Drawing.Point(9, 27)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(858, 125)
        Me.GroupBox6.TabIndex = 878
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "บันทึกการจ่ายยาและเวชภัณฑ์"
        '
        'txtDose2
        '
        Me.txtDose2.Location = New System.Drawing.Point(290, 57)
        Me.txtDose2.Name = "txtDose2"
        Me.txtDose2.Size = New System.Drawing.Size(460, 25)
        Me.txtDose2.TabIndex = 872
        '
        'txtDose1
        '
        Me.txtDose1.Location = New System.Drawing.Point(90, 57)
        Me.txtDose1.Name = "txtDose1"
        Me.txtDose1.Size = New System.Drawing.Size(194, 25)
        Me.txtDose1.TabIndex = 870
        Me.txtDose1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(11, 30)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(72, 17)
        Me.Label50.TabIndex = 858
        Me.Label50.Text = "ยา/เวชภัณฑ์"
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(90, 27)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(660, 25)
        Me.txtDNAME.TabIndex = 859
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(756, 22)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugSearch.TabIndex = 862
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(15, 60)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(64, 17)
        Me.Label87.TabIndex = 869
        Me.Label87.Text = "วิธีการใช้ยา"
        '
        'txtDrugPAY
        '
        Me.txtDrugPAY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDrugPAY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDrugPAY.Location = New System.Drawing.Point(485, 87)
        Me.txtDrugPAY.Name = "txtDrugPAY"
        Me.txtDrugPAY.Size = New System.Drawing.Size(128, 25)
        Me.txtDrugPAY.TabIndex = 871
        Me.txtDrugPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDrugPAY.Visible = False
        '
        'txtDrugAMOUNT
        '
        Me.txtDrugAMOUNT.Location = New System.Drawing.Point(91, 88)
        Me.txtDrugAMOUNT.Name = "txtDrugAMOUNT"
        Me.txtDrugAMOUNT.Size = New System.Drawing.Size(74, 25)
        Me.txtDrugAMOUNT.TabIndex = 861
        Me.txtDrugAMOUNT.Text = "0"
        Me.txtDrugAMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdDrugDoseEdit
        '
        Me.cmdDrugDoseEdit.Image = My.Resources.Resources.a_edit4
        Me.cmdDrugDoseEdit.Location = New System.Drawing.Point(756, 54)
        Me.cmdDrugDoseEdit.Name = "cmdDrugDoseEdit"
        Me.cmdDrugDoseEdit.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugDoseEdit.TabIndex = 870
        Me.cmdDrugDoseEdit.UseVisualStyleBackColor = True
        '
        'lblDrugPrice
        '
        Me.lblDrugPrice.BackColor = System.Drawing.Color.LightBlue
        Me.lblDrugPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrugPrice.Location = New System.Drawing.Point(290, 88)
        Me.lblDrugPrice.Name = "lblDrugPrice"
        Me.lblDrugPrice.Size = New System.Drawing.Size(88, 23)
        Me.lblDrugPrice.TabIndex = 868
        Me.lblDrugPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(384, 91)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(29, 17)
        Me.Label55.TabIndex = 867
        Me.Label55.Text = "บาท"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(45, 91)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(43, 17)
        Me.Label54.TabIndex = 864
        Me.Label54.Text = "จำนวน"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(230, 92)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(59, 17)
        Me.Label56.TabIndex = 866
        Me.Label56.Text = "จำนวนเงิน"
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.Location = New System.Drawing.Point(171, 91)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(0, 17)
        Me.lblUnit.TabIndex = 865
        '
        'txtSunDrugPrice
        '
        Me.txtSunDrugPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSunDrugPrice.Location = New System.Drawing.Point(754, 344)
        Me.txtSunDrugPrice.Name = "txtSunDrugPrice"
        Me.txtSunDrugPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSunDrugPrice.TabIndex = 876
        Me.txtSunDrugPrice.Text = "0.00"
        Me.txtSunDrugPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSunDrugPrice.WordWrap = False
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(836, 348)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(29, 17)
        Me.Label51.TabIndex = 877
        Me.Label51.Text = "บาท"
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(622, 348)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(116, 17)
        Me.Label52.TabIndex = 875
        Me.Label52.Text = "รวมค่ายาและเวชภัณฑ์"
        '
        'lblDrugAllergy
        '
        Me.lblDrugAllergy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDrugAllergy.BackColor = System.Drawing.Color.Crimson
        Me.lblDrugAllergy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrugAllergy.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDrugAllergy.ForeColor = System.Drawing.Color.White
        Me.lblDrugAllergy.Location = New System.Drawing.Point(-2, 0)
        Me.lblDrugAllergy.Name = "lblDrugAllergy"
        Me.lblDrugAllergy.Size = New System.Drawing.Size(881, 24)
        Me.lblDrugAllergy.TabIndex = 742
        Me.lblDrugAllergy.Text = "มีประวัติแพ้ยาหรือการแพ้อื่นๆ (คลิกเพื่อดู)"
        Me.lblDrugAllergy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListView4
        '
        Me.ListView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView4.CheckBoxes = True
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(9, 195)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(855, 143)
        Me.ListView4.TabIndex = 872
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'cmdDrugDel
        '
        Me.cmdDrugDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugDel.Image = My.Resources.Resources.a_minus
        Me.cmdDrugDel.Location = New System.Drawing.Point(827, 158)
        Me.cmdDrugDel.Name = "cmdDrugDel"
        Me.cmdDrugDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugDel.TabIndex = 873
        Me.cmdDrugDel.UseVisualStyleBackColor = True
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(781, 158)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugAdd.TabIndex = 874
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkProPrice)
        Me.TabPage4.Controls.Add(Me.TextBox2)
        Me.TabPage4.Controls.Add(Me.TextBox3)
        Me.TabPage4.Controls.Add(Me.txtCHARGEITEM)
        Me.TabPage4.Controls.Add(Me.txtSERVICECOST)
        Me.TabPage4.Controls.Add(Me.txtDENTAL)
        Me.TabPage4.Controls.Add(Me.ListView7)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.txtSumPrice)
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.cmdDental)
        Me.TabPage4.Controls.Add(Me.cmdDelPx)
        Me.TabPage4.Controls.Add(Me.cmdAddPx)
        Me.TabPage4.Controls.Add(Me.ListView3)
        Me.TabPage4.ImageIndex = 3
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(879, 374)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "หัตถการ [F5]"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkProPrice
        '
        Me.chkProPrice.AutoSize = True
        Me.chkProPrice.Checked = True
        Me.chkProPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProPrice.Location = New System.Drawing.Point(504, 344)
        Me.chkProPrice.Name = "chkProPrice"
        Me.chkProPrice.Size = New System.Drawing.Size(170, 21)
        Me.chkProPrice.TabIndex = 815
        Me.chkProPrice.Text = "เฉพาะหัตถการที่กำหนดไว้แล้ว"
        Me.chkProPrice.UseVisualStyleBackColor = True
        Me.chkProPrice.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(370, 344)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(58, 25)
        Me.TextBox2.TabIndex = 814
        Me.TextBox2.Text = "0"
        Me.TextBox2.Visible = False
        Me.TextBox2.WordWrap = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(434, 343)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(58, 25)
        Me.TextBox3.TabIndex = 813
        Me.TextBox3.Visible = False
        Me.TextBox3.WordWrap = False
        '
        'txtCHARGEITEM
        '
        Me.txtCHARGEITEM.Location = New System.Drawing.Point(167, 343)
        Me.txtCHARGEITEM.Name = "txtCHARGEITEM"
        Me.txtCHARGEITEM.Size = New System.Drawing.Size(58, 25)
        Me.txtCHARGEITEM.TabIndex = 812
        Me.txtCHARGEITEM.Visible = False
        Me.txtCHARGEITEM.WordWrap = False
        '
        'txtSERVICECOST
        '
        Me.txtSERVICECOST.Location = New System.Drawing.Point(233, 343)
        Me.txtSERVICECOST.Name = "txtSERVICECOST"
        Me.txtSERVICECOST.Size = New System.Drawing.Size(58, 25)
        Me.txtSERVICECOST.TabIndex = 811
        Me.txtSERVICECOST.Text = "0.00"
        Me.txtSERVICECOST.Visible = False
        Me.txtSERVICECOST.WordWrap = False
        '
        'txtDENTAL
        '
        Me.txtDENTAL.Location = New System.Drawing.Point(304, 343)
        Me.txtDENTAL.Name = "txtDENTAL"
        Me.txtDENTAL.Size = New System.Drawing.Size(58, 25)
        Me.txtDENTAL.TabIndex = 810
        Me.txtDENTAL.Visible = False
        Me.txtDENTAL.WordWrap = False
        '
        'ListView7
        '
        Me.ListView7.FullRowSelect = True
        Me.ListView7.Location = New System.Drawing.Point(101, 51)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Size = New System.Drawing.Size(603, 247)
        Me.ListView7.TabIndex = 809
        Me.ListView7.UseCompatibleStateImageBehavior = False
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(830, 347)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 17)
        Me.Label49.TabIndex = 808
        Me.Label49.Text = "บาท"
        '
        'txtSumPrice
        '
        Me.txtSumPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumPrice.Location = New System.Drawing.Point(748, 343)
        Me.txtSumPrice.Name = "txtSumPrice"
        Me.txtSumPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumPrice.TabIndex = 807
        Me.txtSumPrice.Text = "0.00"
        Me.txtSumPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumPrice.WordWrap = False
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(633, 347)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(113, 17)
        Me.Label33.TabIndex = 806
        Me.Label33.Text = "รวมค่าบริการหัตถการ"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cmdWound)
        Me.GroupBox7.Controls.Add(Me.txtProcedDesc)
        Me.GroupBox7.Controls.Add(Me.txtPROVIDER2)
        Me.GroupBox7.Controls.Add(Me.txtSERVICEPRICE)
        Me.GroupBox7.Controls.Add(Me.txtPROCEDCODE)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.cboPROVIDER2)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.Label40)
        Me.GroupBox7.Controls.Add(Me.cmdProcSearch)
        Me.GroupBox7.Location = New System.Drawing.Point(16, 4)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(852, 99)
        Me.GroupBox7.TabIndex = 699
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "บันทึกรายการหัตถการ"
        '
        'cmdWound
        '
        Me.cmdWound.Image = My.Resources.Resources.a_wound
        Me.cmdWound.Location = New System.Drawing.Point(726, 20)
        Me.cmdWound.Name = "cmdWound"
        Me.cmdWound.Size = New System.Drawing.Size(82, 27)
        Me.cmdWound.TabIndex = 804
        Me.cmdWound.Text = "แผล, ฝี"
        Me.cmdWound.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdWound.UseVisualStyleBackColor = True
        '
        'txtProcedDesc
        '
        Me.txtProcedDesc.Location = New System.Drawing.Point(169, 23)
        Me.txtProcedDesc.Name = "txtProcedDesc"
        Me.txtProcedDesc.Size = New System.Drawing.Size(519, 25)
        Me.txtProcedDesc.TabIndex = 802
        '
        'txtPROVIDER2
        '
        Me.txtPROVIDER2.Location = New System.Drawing.Point(303, 51)
        Me.txtPROVIDER2.Name = "txtPROVIDER2"
        Me.txtPROVIDER2.Size = New System.Drawing.Size(114, 25)
        Me.txtPROVIDER2.TabIndex = 800
        Me.txtPROVIDER2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSERVICEPRICE
        '
        Me.txtSERVICEPRICE.Location = New System.Drawing.Point(86, 51)
        Me.txtSERVICEPRICE.Name = "txtSERVICEPRICE"
        Me.txtSERVICEPRICE.Size = New System.Drawing.Size(74, 25)
        Me.txtSERVICEPRICE.TabIndex = 796
        Me.txtSERVICEPRICE.Text = "0.00"
        Me.txtSERVICEPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPROCEDCODE
        '
        Me.txtPROCEDCODE.Location = New System.Drawing.Point(85, 23)
        Me.txtPROCEDCODE.Name = "txtPROCEDCODE"
        Me.txtPROCEDCODE.Size = New System.Drawing.Size(78, 25)
        Me.txtPROCEDCODE.TabIndex = 794
        Me.txtPROCEDCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(166, 54)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 17)
        Me.Label47.TabIndex = 798
        Me.Label47.Text = "บาท"
        '
        'cboPROVIDER2
        '
        Me.cboPROVIDER2.DropDownWidth = 316
        Me.cboPROVIDER2.FormattingEnabled = True
        Me.cboPROVIDER2.Location = New System.Drawing.Point(423, 51)
        Me.cboPROVIDER2.Name = "cboPROVIDER2"
        Me.cboPROVIDER2.Size = New System.Drawing.Size(265, 25)
        Me.cboPROVIDER2.TabIndex = 801
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(222, 54)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(71, 17)
        Me.Label48.TabIndex = 799
        Me.Label48.Text = "ผู้ทำหัตถการ"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(29, 54)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 17)
        Me.Label46.TabIndex = 797
        Me.Label46.Text = "ค่าบริการ"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(27, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 17)
        Me.Label40.TabIndex = 795
        Me.Label40.Text = "หัตถการ"
        '
        'cmdProcSearch
        '
        Me.cmdProcSearch.Image = My.Resources.Resources.a_search
        Me.cmdProcSearch.Location = New System.Drawing.Point(691, 20)
        Me.cmdProcSearch.Name = "cmdProcSearch"
        Me.cmdProcSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdProcSearch.TabIndex = 803
        Me.cmdProcSearch.UseVisualStyleBackColor = True
        '
        'cmdDental
        '
        Me.cmdDental.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDental.Enabled = False
        Me.cmdDental.Image = My.Resources.Resources.c_tooth
        Me.cmdDental.Location = New System.Drawing.Point(16, 341)
        Me.cmdDental.Name = "cmdDental"
        Me.cmdDental.Size = New System.Drawing.Size(116, 27)
        Me.cmdDental.TabIndex = 805
        Me.cmdDental.Text = "บันทึกเพิ่มเติม"
        Me.cmdDental.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDental.UseVisualStyleBackColor = True
        '
        'cmdDelPx
        '
        Me.cmdDelPx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelPx.Image = My.Resources.Resources.a_minus
        Me.cmdDelPx.Location = New System.Drawing.Point(828, 109)
        Me.cmdDelPx.Name = "cmdDelPx"
        Me.cmdDelPx.Size = New System.Drawing.Size(40, 31)
        Me.cmdDelPx.TabIndex = 698
        Me.cmdDelPx.UseVisualStyleBackColor = True
        '
        'cmdAddPx
        '
        Me.cmdAddPx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddPx.Image = My.Resources.Resources.a_add
        Me.cmdAddPx.Location = New System.Drawing.Point(782, 109)
        Me.cmdAddPx.Name = "cmdAddPx"
        Me.cmdAddPx.Size = New System.Drawing.Size(40, 31)
        Me.cmdAddPx.TabIndex = 697
        Me.cmdAddPx.UseVisualStyleBackColor = True
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(16, 146)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(852, 189)
        Me.ListView3.TabIndex = 692
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.cboLabResult)
        Me.TabPage5.Controls.Add(Me.txtSumLabPrice)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.Label65)
        Me.TabPage5.Controls.Add(Me.txtLABCODE)
        Me.TabPage5.Controls.Add(Me.Label66)
        Me.TabPage5.Controls.Add(Me.lblLabPrice)
        Me.TabPage5.Controls.Add(Me.Label59)
        Me.TabPage5.Controls.Add(Me.txtLAB)
        Me.TabPage5.Controls.Add(Me.lblLABUNIT)
        Me.TabPage5.Controls.Add(Me.ListView11)
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.txtLABRESULT)
        Me.TabPage5.Controls.Add(Me.ListView9)
        Me.TabPage5.Controls.Add(Me.Label53)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.ImageIndex = 4
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(879, 374)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "การตรวจ Lab [F6]"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'cboLabResult
        '
        Me.cboLabResult.FormattingEnabled = True
        Me.cboLabResult.Location = New System.Drawing.Point(409, 215)
        Me.cboLabResult.Name = "cboLabResult"
        Me.cboLabResult.Size = New System.Drawing.Size(164, 25)
        Me.cboLabResult.TabIndex = 867
        Me.cboLabResult.Visible = False
        '
        'txtSumLabPrice
        '
        Me.txtSumLabPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumLabPrice.Location = New System.Drawing.Point(745, 344)
        Me.txtSumLabPrice.Name = "txtSumLabPrice"
        Me.txtSumLabPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumLabPrice.TabIndex = 871
        Me.txtSumLabPrice.Text = "0.00"
        Me.txtSumLabPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumLabPrice.WordWrap = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(49, 188)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(140, 17)
        Me.Label41.TabIndex = 858
        Me.Label41.Text = "การตรวจทางห้องปฏิบัติการ"
        Me.Label41.Visible = False
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(827, 348)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(29, 17)
        Me.Label65.TabIndex = 872
        Me.Label65.Text = "บาท"
        '
        'txtLABCODE
        '
        Me.txtLABCODE.Location = New System.Drawing.Point(205, 185)
        Me.txtLABCODE.Name = "txtLABCODE"
        Me.txtLABCODE.Size = New System.Drawing.Size(74, 25)
        Me.txtLABCODE.TabIndex = 856
        Me.txtLABCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABCODE.Visible = False
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(670, 348)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(72, 17)
        Me.Label66.TabIndex = 870
        Me.Label66.Text = "รวมค่าบริการ"
        '
        'lblLabPrice
        '
        Me.lblLabPrice.BackColor = System.Drawing.Color.LightBlue
        Me.lblLabPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabPrice.Location = New System.Drawing.Point(205, 216)
        Me.lblLabPrice.Name = "lblLabPrice"
        Me.lblLabPrice.Size = New System.Drawing.Size(74, 23)
        Me.lblLabPrice.TabIndex = 865
        Me.lblLabPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLabPrice.Visible = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(334, 219)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 17)
        Me.Label59.TabIndex = 862
        Me.Label59.Text = "ผลการตรวจ"
        Me.Label59.Visible = False
        '
        'cmdLABADD
        '
        Me.cmdLABADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABADD.Image = My.Resources.Resources.a_add
        Me.cmdLABADD.Location = New System.Drawing.Point(754, 27)
        Me.cmdLABADD.Name = "cmdLABADD"
        Me.cmdLABADD.Size = New System.Drawing.Size(40, 31)
        Me.cmdLABADD.TabIndex = 869
        Me.cmdLABADD.UseVisualStyleBackColor = True
        Me.cmdLABADD.Visible = False
        '
        'txtLAB
        '
        Me.txtLAB.Location = New System.Drawing.Point(285, 185)
        Me.txtLAB.Name = "txtLAB"
        Me.txtLAB.Size = New System.Drawing.Size(457, 25)
        Me.txtLAB.TabIndex = 857
        Me.txtLAB.Visible = False
        '
        'lblLABUNIT
        '
        Me.lblLABUNIT.AutoSize = True
        Me.lblLABUNIT.Location = New System.Drawing.Point(579, 218)
        Me.lblLABUNIT.Name = "lblLABUNIT"
        Me.lblLABUNIT.Size = New System.Drawing.Size(37, 17)
        Me.lblLABUNIT.TabIndex = 863
        Me.lblLABUNIT.Text = "หน่วย"
        Me.lblLABUNIT.Visible = False
        '
        'ListView11
        '
        Me.ListView11.FullRowSelect = True
        Me.ListView11.Location = New System.Drawing.Point(174, 170)
        Me.ListView11.Name = "ListView11"
        Me.ListView11.Size = New System.Drawing.Size(537, 247)
        Me.ListView11.TabIndex = 864
        Me.ListView11.UseCompatibleStateImageBehavior = False
        Me.ListView11.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.Button4)
        Me.GroupBox8.Controls.Add(Me.cmdDtx)
        Me.GroupBox8.Controls.Add(Me.cmdLabResult)
        Me.GroupBox8.Controls.Add(Me.Label37)
        Me.GroupBox8.Controls.Add(Me.cmdLabSearch)
        Me.GroupBox8.Controls.Add(Me.cmdLabDel)
        Me.GroupBox8.Controls.Add(Me.cmdLABADD)
        Me.GroupBox8.Location = New System.Drawing.Point(16, 14)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(846, 77)
        Me.GroupBox8.TabIndex = 745
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "การตรวจทางห้องปฏิบัติการ"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Tomato
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(344, 29)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 30)
        Me.Button4.TabIndex = 967
        Me.Button4.Text = "DTX ไม่อดอาหาร"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdDtx
        '
        Me.cmdDtx.BackColor = System.Drawing.Color.SeaGreen
        Me.cmdDtx.ForeColor = System.Drawing.Color.White
        Me.cmdDtx.Location = New System.Drawing.Point(228, 29)
        Me.cmdDtx.Name = "cmdDtx"
        Me.cmdDtx.Size = New System.Drawing.Size(110, 30)
        Me.cmdDtx.TabIndex = 966
        Me.cmdDtx.Text = "DTX อดอาหาร"
        Me.cmdDtx.UseVisualStyleBackColor = False
        '
        'cmdLabResult
        '
        Me.cmdLabResult.Image = My.Resources.Resources.a_edit4
        Me.cmdLabResult.Location = New System.Drawing.Point(460, 29)
        Me.cmdLabResult.Name = "cmdLabResult"
        Me.cmdLabResult.Size = New System.Drawing.Size(115, 30)
        Me.cmdLabResult.TabIndex = 965
        Me.cmdLabResult.Text = "ลงผล/ดูผล"
        Me.cmdLabResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLabResult.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(29, 36)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(140, 17)
        Me.Label37.TabIndex = 964
        Me.Label37.Text = "การตรวจทางห้องปฏิบัติการ"
        '
        'cmdLabSearch
        '
        Me.cmdLabSearch.Image = My.Resources.Resources.a_search
        Me.cmdLabSearch.Location = New System.Drawing.Point(169, 29)
        Me.cmdLabSearch.Name = "cmdLabSearch"
        Me.cmdLabSearch.Size = New System.Drawing.Size(53, 30)
        Me.cmdLabSearch.TabIndex = 866
        Me.cmdLabSearch.UseVisualStyleBackColor = True
        '
        'cmdLabDel
        '
        Me.cmdLabDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabDel.Image = My.Resources.Resources.a_minus
        Me.cmdLabDel.Location = New System.Drawing.Point(800, 27)
        Me.cmdLabDel.Name = "cmdLabDel"
        Me.cmdLabDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdLabDel.TabIndex = 868
        Me.cmdLabDel.UseVisualStyleBackColor = True
        '
        'txtLABRESULT
        '
        Me.txtLABRESULT.Location = New System.Drawing.Point(420, 215)
        Me.txtLABRESULT.Name = "txtLABRESULT"
        Me.txtLABRESULT.Size = New System.Drawing.Size(122, 25)
        Me.txtLABRESULT.TabIndex = 861
        Me.txtLABRESULT.Text = "0.00"
        Me.txtLABRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABRESULT.Visible = False
        '
        'ListView9
        '
        Me.ListView9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView9.FullRowSelect = True
        Me.ListView9.Location = New System.Drawing.Point(18, 97)
        Me.ListView9.Name = "ListView9"
        Me.ListView9.Size = New System.Drawing.Size(844, 241)
        Me.ListView9.TabIndex = 744
        Me.ListView9.UseCompatibleStateImageBehavior = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(285, 222)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 17)
        Me.Label53.TabIndex = 860
        Me.Label53.Text = "บาท"
        Me.Label53.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(143, 219)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 17)
        Me.Label57.TabIndex = 859
        Me.Label57.Text = "ค่าบริการ"
        Me.Label57.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.txtSumOtherPrice)
        Me.TabPage6.Controls.Add(Me.ListView10)
        Me.TabPage6.Controls.Add(Me.PanelReferOut)
        Me.TabPage6.Controls.Add(Me.lblSumPayAll)
        Me.TabPage6.Controls.Add(Me.lblSumPriceAll)
        Me.TabPage6.Controls.Add(Me.Label83)
        Me.TabPage6.Controls.Add(Me.txtACTUALPAY)
        Me.TabPage6.Controls.Add(Me.Label84)
        Me.TabPage6.Controls.Add(Me.Label81)
        Me.TabPage6.Controls.Add(Me.Label82)
        Me.TabPage6.Controls.Add(Me.Label79)
        Me.TabPage6.Controls.Add(Me.Label80)
        Me.TabPage6.Controls.Add(Me.Label68)
        Me.TabPage6.Controls.Add(Me.ListView13)
        Me.TabPage6.Controls.Add(Me.txtINSTYPE_NEW)
        Me.TabPage6.Controls.Add(Me.cboINSTYPE_NEW)
        Me.TabPage6.Controls.Add(Me.Label45)
        Me.TabPage6.Controls.Add(Me.txtTYPEOUT)
        Me.TabPage6.Controls.Add(Me.cboTYPEOUT)
        Me.TabPage6.Controls.Add(Me.Label69)
        Me.TabPage6.ImageIndex = 5
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(879, 374)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "สรุปการรับบริการ [F7]"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'txtSumOtherPrice
        '
        Me.txtSumOtherPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumOtherPrice.Location = New System.Drawing.Point(30, 219)
        Me.txtSumOtherPrice.Name = "txtSumOtherPrice"
        Me.txtSumOtherPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumOtherPrice.TabIndex = 821
        Me.txtSumOtherPrice.Text = "0.00"
        Me.txtSumOtherPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumOtherPrice.Visible = False
        Me.txtSumOtherPrice.WordWrap = False
        '
        'ListView10
        '
        Me.ListView10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView10.FullRowSelect = True
        Me.ListView10.Location = New System.Drawing.Point(30, 136)
        Me.ListView10.Name = "ListView10"
        Me.ListView10.Size = New System.Drawing.Size(207, 77)
        Me.ListView10.TabIndex = 820
        Me.ListView10.UseCompatibleStateImageBehavior = False
        Me.ListView10.Visible = False
        '
        'PanelReferOut
        '
        Me.PanelReferOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelReferOut.Controls.Add(Me.lblREFEROUTHOSP)
        Me.PanelReferOut.Controls.Add(Me.cmdHospDeath)
        Me.PanelReferOut.Controls.Add(Me.cboCAUSEOUT)
        Me.PanelReferOut.Controls.Add(Me.Label86)
        Me.PanelReferOut.Controls.Add(Me.txtCAUSEOUT)
        Me.PanelReferOut.Controls.Add(Me.txtREFEROUTHOSP)
        Me.PanelReferOut.Controls.Add(Me.Label70)
        Me.PanelReferOut.Location = New System.Drawing.Point(77, 292)
        Me.PanelReferOut.Name = "PanelReferOut"
        Me.PanelReferOut.Size = New System.Drawing.Size(635, 63)
        Me.PanelReferOut.TabIndex = 819
        '
        'lblREFEROUTHOSP
        '
        Me.lblREFEROUTHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblREFEROUTHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREFEROUTHOSP.Location = New System.Drawing.Point(224, 3)
        Me.lblREFEROUTHOSP.Name = "lblREFEROUTHOSP"
        Me.lblREFEROUTHOSP.Size = New System.Drawing.Size(363, 24)
        Me.lblREFEROUTHOSP.TabIndex = 790
        Me.lblREFEROUTHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(593, 1)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 791
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'cboCAUSEOUT
        '
        Me.cboCAUSEOUT.FormattingEnabled = True
        Me.cboCAUSEOUT.Location = New System.Drawing.Point(224, 32)
        Me.cboCAUSEOUT.Name = "cboCAUSEOUT"
        Me.cboCAUSEOUT.Size = New System.Drawing.Size(363, 25)
        Me.cboCAUSEOUT.TabIndex = 794
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(15, 7)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(136, 17)
        Me.Label86.TabIndex = 789
        Me.Label86.Text = "สถานพยาบาลที่ส่งผู้ป่วยไป"
        '
        'txtCAUSEOUT
        '
        Me.txtCAUSEOUT.HidePromptOnLeave = True
        Me.txtCAUSEOUT.Location = New System.Drawing.Point(173, 32)
        Me.txtCAUSEOUT.Mask = "0"
        Me.txtCAUSEOUT.Name = "txtCAUSEOUT"
        Me.txtCAUSEOUT.Size = New System.Drawing.Size(46, 25)
        Me.txtCAUSEOUT.TabIndex = 792
        Me.txtCAUSEOUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtREFEROUTHOSP
        '
        Me.txtREFEROUTHOSP.HidePromptOnLeave = True
        Me.txtREFEROUTHOSP.Location = New System.Drawing.Point(173, 4)
        Me.txtREFEROUTHOSP.Mask = "00000"
        Me.txtREFEROUTHOSP.Name = "txtREFEROUTHOSP"
        Me.txtREFEROUTHOSP.Size = New System.Drawing.Size(45, 25)
        Me.txtREFEROUTHOSP.TabIndex = 788
        Me.txtREFEROUTHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtREFEROUTHOSP.ValidatingType = GetType(Integer)
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(59, 34)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(98, 17)
        Me.Label70.TabIndex = 793
        Me.Label70.Text = "สาเหตุการส่งผู้ป่วย"
        '
        'lblSumPayAll
        '
        Me.lblSumPayAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumPayAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSumPayAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumPayAll.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSumPayAll.Location = New System.Drawing.Point(583, 192)
        Me.lblSumPayAll.Name = "lblSumPayAll"
        Me.lblSumPayAll.Size = New System.Drawing.Size(88, 24)
        Me.lblSumPayAll.TabIndex = 818
        Me.lblSumPayAll.Text = "0.00"
        Me.lblSumPayAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPriceAll
        '
        Me.lblSumPriceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumPriceAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSumPriceAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumPriceAll.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSumPriceAll.Location = New System.Drawing.Point(391, 192)
        Me.lblSumPriceAll.Name = "lblSumPriceAll"
        Me.lblSumPriceAll.Size = New System.Drawing.Size(88, 24)
        Me.lblSumPriceAll.TabIndex = 811
        Me.lblSumPriceAll.Text = "0.00"
        Me.lblSumPriceAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label83
        '
        Me.Label83.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(830, 196)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 17)
        Me.Label83.TabIndex = 817
        Me.Label83.Text = "บาท"
        '
        'txtACTUALPAY
        '
        Me.txtACTUALPAY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtACTUALPAY.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtACTUALPAY.Location = New System.Drawing.Point(753, 193)
        Me.txtACTUALPAY.Name = "txtACTUALPAY"
        Me.txtACTUALPAY.Size = New System.Drawing.Size(76, 23)
        Me.txtACTUALPAY.TabIndex = 810
        Me.txtACTUALPAY.Text = "0.00"
        Me.txtACTUALPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtACTUALPAY.WordWrap = False
        '
        'Label84
        '
        Me.Label84.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(704, 196)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(46, 17)
        Me.Label84.TabIndex = 816
        Me.Label84.Text = "จ่ายจริง"
        '
        'Label81
        '
        Me.Label81.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(480, 196)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 17)
        Me.Label81.TabIndex = 815
        Me.Label81.Text = "บาท"
        '
        'Label82
        '
        Me.Label82.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(314, 196)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(72, 17)
        Me.Label82.TabIndex = 814
        Me.Label82.Text = "รวมค่าบริการ"
        '
        'Label79
        '
        Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(672, 196)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(29, 17)
        Me.Label79.TabIndex = 813
        Me.Label79.Text = "บาท"
        '
        'Label80
        '
        Me.Label80.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(512, 196)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(66, 17)
        Me.Label80.TabIndex = 812
        Me.Label80.Text = "รวมจ่ายเพิ่ม"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(10, 10)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(142, 17)
        Me.Label68.TabIndex = 790
        Me.Label68.Text = "สรุปค่าใช้จ่ายแยกตามหมวด"
        '
        'ListView13
        '
        Me.ListView13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView13.FullRowSelect = True
        Me.ListView13.Location = New System.Drawing.Point(13, 27)
        Me.ListView13.Name = "ListView13"
        Me.ListView13.Size = New System.Drawing.Size(855, 159)
        Me.ListView13.TabIndex = 789
        Me.ListView13.UseCompatibleStateImageBehavior = False
        '
        'txtINSTYPE_NEW
        '
        Me.txtINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_NEW.HidePromptOnLeave = True
        Me.txtINSTYPE_NEW.Location = New System.Drawing.Point(250, 234)
        Me.txtINSTYPE_NEW.Mask = "0000"
        Me.txtINSTYPE_NEW.Name = "txtINSTYPE_NEW"
        Me.txtINSTYPE_NEW.Size = New System.Drawing.Size(47, 25)
        Me.txtINSTYPE_NEW.TabIndex = 785
        Me.txtINSTYPE_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINSTYPE_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINSTYPE_NEW
        '
        Me.cboINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboINSTYPE_NEW.FormattingEnabled = True
        Me.cboINSTYPE_NEW.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_NEW.Location = New System.Drawing.Point(302, 234)
        Me.cboINSTYPE_NEW.Name = "cboINSTYPE_NEW"
        Me.cboINSTYPE_NEW.Size = New System.Drawing.Size(411, 25)
        Me.cboINSTYPE_NEW.TabIndex = 787
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(170, 242)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 17)
        Me.Label45.TabIndex = 783
        Me.Label45.Text = "เลือกใช้สิทธิ"
        '
        'txtTYPEOUT
        '
        Me.txtTYPEOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTYPEOUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEOUT.HidePromptOnLeave = True
        Me.txtTYPEOUT.Location = New System.Drawing.Point(250, 262)
        Me.txtTYPEOUT.Mask = "0"
        Me.txtTYPEOUT.Name = "txtTYPEOUT"
        Me.txtTYPEOUT.Size = New System.Drawing.Size(46, 25)
        Me.txtTYPEOUT.TabIndex = 788
        Me.txtTYPEOUT.Text = "1"
        Me.txtTYPEOUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEOUT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEOUT
        '
        Me.cboTYPEOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboTYPEOUT.FormattingEnabled = True
        Me.cboTYPEOUT.Location = New System.Drawing.Point(302, 262)
        Me.cboTYPEOUT.Name = "cboTYPEOUT"
        Me.cboTYPEOUT.Size = New System.Drawing.Size(411, 25)
        Me.cboTYPEOUT.TabIndex = 786
        '
        'Label69
        '
        Me.Label69.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(27, 265)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(201, 17)
        Me.Label69.TabIndex = 784
        Me.Label69.Text = "สถานนะผู้มารับบริการเมื่อเสร็จสิ้นบริการ"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "a_search_person.png")
        Me.ImageList1.Images.SetKeyName(1, "a_opd2.png")
        Me.ImageList1.Images.SetKeyName(2, "a_drug1.png")
        Me.ImageList1.Images.SetKeyName(3, "a_cissor.png")
        Me.ImageList1.Images.SetKeyName(4, "a_lab5.png")
        Me.ImageList1.Images.SetKeyName(5, "a_check.png")
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(96, 12)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 992
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 17)
        Me.Label9.TabIndex = 991
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(198, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 17)
        Me.Label8.TabIndex = 993
        Me.Label8.Text = "เวลารับบริการ"
        '
        'txtTIME_SERV
        '
        Me.txtTIME_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTIME_SERV.Location = New System.Drawing.Point(280, 12)
        Me.txtTIME_SERV.Mask = "00:00:00"
        Me.txtTIME_SERV.Name = "txtTIME_SERV"
        Me.txtTIME_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtTIME_SERV.TabIndex = 994
        Me.txtTIME_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTIME_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(454, 12)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(101, 25)
        Me.txtPROVIDER.TabIndex = 996
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(562, 11)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(337, 25)
        Me.cboPROVIDER.TabIndex = 997
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(388, 15)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 995
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Gold
        Me.Label44.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(12, 234)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(483, 23)
        Me.Label44.TabIndex = 1031
        Me.Label44.Text = "Label23"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCLINIC
        '
        Me.txtCLINIC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCLINIC.HidePromptOnLeave = True
        Me.txtCLINIC.Location = New System.Drawing.Point(861, 11)
        Me.txtCLINIC.Mask = "00000"
        Me.txtCLINIC.Name = "txtCLINIC"
        Me.txtCLINIC.Size = New System.Drawing.Size(46, 25)
        Me.txtCLINIC.TabIndex = 1032
        Me.txtCLINIC.Text = "00000"
        Me.txtCLINIC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCLINIC.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtCLINIC.Visible = False
        '
        'chkDrugStock
        '
        Me.chkDrugStock.AutoSize = True
        Me.chkDrugStock.BackColor = System.Drawing.SystemColors.Control
        Me.chkDrugStock.Location = New System.Drawing.Point(905, 614)
        Me.chkDrugStock.Name = "chkDrugStock"
        Me.chkDrugStock.Size = New System.Drawing.Size(93, 21)
        Me.chkDrugStock.TabIndex = 1033
        Me.chkDrugStock.Text = "ตัด Stock ยา"
        Me.chkDrugStock.UseVisualStyleBackColor = False
        Me.chkDrugStock.Visible = False
        '
        'txtDoseCode
        '
        Me.txtDoseCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDoseCode.Location = New System.Drawing.Point(905, 476)
        Me.txtDoseCode.Name = "txtDoseCode"
        Me.txtDoseCode.Size = New System.Drawing.Size(100, 25)
        Me.txtDoseCode.TabIndex = 1034
        Me.txtDoseCode.Visible = False
        '
        'ListView99
        '
        Me.ListView99.FullRowSelect = True
        Me.ListView99.Location = New System.Drawing.Point(613, 512)
        Me.ListView99.Name = "ListView99"
        Me.ListView99.Size = New System.Drawing.Size(660, 148)
        Me.ListView99.TabIndex = 1036
        Me.ListView99.UseCompatibleStateImageBehavior = False
        '
        'chkMedService
        '
        Me.chkMedService.AutoSize = True
        Me.chkMedService.ForeColor = System.Drawing.Color.Blue
        Me.chkMedService.Location = New System.Drawing.Point(501, 238)
        Me.chkMedService.Name = "chkMedService"
        Me.chkMedService.Size = New System.Drawing.Size(149, 21)
        Me.chkMedService.TabIndex = 1037
        Me.chkMedService.Text = "คิดค่าบริการทาการแพทย์"
        Me.chkMedService.UseVisualStyleBackColor = True
        '
        'txtTYPEIN
        '
        Me.txtTYPEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEIN.HidePromptOnLeave = True
        Me.txtTYPEIN.Location = New System.Drawing.Point(988, 11)
        Me.txtTYPEIN.Mask = "0"
        Me.txtTYPEIN.Name = "txtTYPEIN"
        Me.txtTYPEIN.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPEIN.TabIndex = 1040
        Me.txtTYPEIN.Text = "1"
        Me.txtTYPEIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEIN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtTYPEIN.Visible = False
        '
        'chkREFERIN
        '
        Me.chkREFERIN.AutoSize = True
        Me.chkREFERIN.Location = New System.Drawing.Point(705, 13)
        Me.chkREFERIN.Name = "chkREFERIN"
        Me.chkREFERIN.Size = New System.Drawing.Size(130, 21)
        Me.chkREFERIN.TabIndex = 1041
        Me.chkREFERIN.Text = "รับจากการส่งต่อ (F9)"
        Me.chkREFERIN.UseVisualStyleBackColor = True
        Me.chkREFERIN.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = My.Resources.Resources.a_find
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(905, 235)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(137, 35)
        Me.Button1.TabIndex = 1045
        Me.Button1.Text = "   ข้อมูลบริการ"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdWarning
        '
        Me.cmdWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWarning.Image = My.Resources.Resources.a_error2
        Me.cmdWarning.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdWarning.Location = New System.Drawing.Point(905, 547)
        Me.cmdWarning.Name = "cmdWarning"
        Me.cmdWarning.Size = New System.Drawing.Size(137, 35)
        Me.cmdWarning.TabIndex = 1044
        Me.cmdWarning.Text = "    บันทึกเตือน"
        Me.cmdWarning.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdWarning.UseVisualStyleBackColor = True
        '
        'cmdAppoint
        '
        Me.cmdAppoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAppoint.Image = My.Resources.Resources.a_calendar
        Me.cmdAppoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAppoint.Location = New System.Drawing.Point(905, 476)
        Me.cmdAppoint.Name = "cmdAppoint"
        Me.cmdAppoint.Size = New System.Drawing.Size(137, 35)
        Me.cmdAppoint.TabIndex = 1042
        Me.cmdAppoint.Text = "  บันทึกนัดหมาย"
        Me.cmdAppoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAppoint.UseVisualStyleBackColor = True
        '
        'cmdLABappoint
        '
        Me.cmdLABappoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABappoint.Image = My.Resources.Resources.a_clock2
        Me.cmdLABappoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLABappoint.Location = New System.Drawing.Point(905, 512)
        Me.cmdLABappoint.Name = "cmdLABappoint"
        Me.cmdLABappoint.Size = New System.Drawing.Size(137, 35)
        Me.cmdLABappoint.TabIndex = 1043
        Me.cmdLABappoint.Text = "    นัดตรวจ LAB"
        Me.cmdLABappoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLABappoint.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.BackColor = System.Drawing.Color.Yellow
        Me.Button5.Image = My.Resources.Resources.a_lab1
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(905, 424)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(137, 35)
        Me.Button5.TabIndex = 1038
        Me.Button5.Text = "    ประวัติ Lab"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'cmdRxHx
        '
        Me.cmdRxHx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRxHx.BackColor = System.Drawing.Color.Yellow
        Me.cmdRxHx.Image = My.Resources.Resources.a_drug1
        Me.cmdRxHx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRxHx.Location = New System.Drawing.Point(905, 388)
        Me.cmdRxHx.Name = "cmdRxHx"
        Me.cmdRxHx.Size = New System.Drawing.Size(137, 35)
        Me.cmdRxHx.TabIndex = 1030
        Me.cmdRxHx.Text = "  ประวัติการใช้ยา"
        Me.cmdRxHx.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRxHx.UseVisualStyleBackColor = False
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Image = My.Resources.Resources.a_charge
        Me.cmdHealthStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHealthStatus.Location = New System.Drawing.Point(905, 270)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(137, 35)
        Me.cmdHealthStatus.TabIndex = 1028
        Me.cmdHealthStatus.Text = "   ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'cmdHxDx
        '
        Me.cmdHxDx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHxDx.BackColor = System.Drawing.Color.Yellow
        Me.cmdHxDx.Image = My.Resources.Resources.a_opd2
        Me.cmdHxDx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHxDx.Location = New System.Drawing.Point(905, 353)
        Me.cmdHxDx.Name = "cmdHxDx"
        Me.cmdHxDx.Size = New System.Drawing.Size(137, 35)
        Me.cmdHxDx.TabIndex = 1029
        Me.cmdHxDx.Text = " ประวัติการวินิจฉัย"
        Me.cmdHxDx.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHxDx.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14.Image = My.Resources.Resources.a_mydata3
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.Location = New System.Drawing.Point(905, 305)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(137, 35)
        Me.Button14.TabIndex = 1027
        Me.Button14.Text = " ประวัติในเครือข่าย"
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button14.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(905, 640)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(139, 35)
        Me.cmdSave.TabIndex = 990
        Me.cmdSave.Text = "      บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdServiceQueue
        '
        Me.cmdServiceQueue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdServiceQueue.Image = My.Resources.Resources.a_person_dup
        Me.cmdServiceQueue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServiceQueue.Location = New System.Drawing.Point(905, 200)
        Me.cmdServiceQueue.Name = "cmdServiceQueue"
        Me.cmdServiceQueue.Size = New System.Drawing.Size(137, 35)
        Me.cmdServiceQueue.TabIndex = 694
        Me.cmdServiceQueue.Text = "   ค้นหาจากคิว"
        Me.cmdServiceQueue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdServiceQueue.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(912, 53)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(116, 137)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 664
        Me.PictureBox1.TabStop = False
        '
        'frmServiceDoctor2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1050, 687)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListView99)
        Me.Controls.Add(Me.cmdWarning)
        Me.Controls.Add(Me.cmdAppoint)
        Me.Controls.Add(Me.cmdLABappoint)
        Me.Controls.Add(Me.chkREFERIN)
        Me.Controls.Add(Me.txtTYPEIN)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.chkMedService)
        Me.Controls.Add(Me.txtDoseCode)
        Me.Controls.Add(Me.chkDrugStock)
        Me.Controls.Add(Me.txtCLINIC)
        Me.Controls.Add(Me.cmdRxHx)
        Me.Controls.Add(Me.cmdHealthStatus)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.cmdHxDx)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.txtTIME_SERV)
        Me.Controls.Add(Me.txtDATE_SERV)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdServiceQueue)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label44)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmServiceDoctor2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกการให้บริการสำหรับแพทย์ แบบที่ 2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ประวัติการเจ็บป่วย.ResumeLayout(False)
        Me.ประวัติการเจ็บป่วย.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelPingpong.ResumeLayout(False)
        Me.PanelPingpong.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PicSdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.PanelReferOut.ResumeLayout(False)
        Me.PanelReferOut.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
