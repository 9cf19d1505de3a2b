Partial Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServiceDoctor))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtAGE = New System.Windows.Forms.TextBox
        Me.txtBIRTH = New System.Windows.Forms.TextBox
        Me.txtSex = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtHN = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtLName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCID = New System.Windows.Forms.MaskedTextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtPROVIDER = New System.Windows.Forms.TextBox
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.txtCLINIC = New System.Windows.Forms.MaskedTextBox
        Me.cboCILNIC = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.optServPlace2 = New System.Windows.Forms.RadioButton
        Me.optServPlace1 = New System.Windows.Forms.RadioButton
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtTIME_SERV = New System.Windows.Forms.MaskedTextBox
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdRight = New System.Windows.Forms.Button
        Me.lblINTYPE_NEW = New System.Windows.Forms.Label
        Me.lblINSID = New System.Windows.Forms.Label
        Me.lblMAIN = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.cmdDATE_SERV = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAPDATE = New System.Windows.Forms.MaskedTextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelPingpong = New System.Windows.Forms.Panel
        Me.Label95 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.cmdPI = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdAppoint = New System.Windows.Forms.Button
        Me.cmdLABappoint = New System.Windows.Forms.Button
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Button16 = New System.Windows.Forms.Button
        Me.lblSUB = New System.Windows.Forms.Label
        Me.chkDelService = New System.Windows.Forms.CheckBox
        Me.chkDelete = New System.Windows.Forms.CheckBox
        Me.txtINSTYPE_NEW = New System.Windows.Forms.MaskedTextBox
        Me.cboINSTYPE_NEW = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblSumPayAll = New System.Windows.Forms.Label
        Me.lblSumPriceAll = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.txtACTUALPAY = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.PanelReferOut = New System.Windows.Forms.Panel
        Me.lblREFEROUTHOSP = New System.Windows.Forms.Label
        Me.cmdHospDeath = New System.Windows.Forms.Button
        Me.cboCAUSEOUT = New System.Windows.Forms.ComboBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.txtCAUSEOUT = New System.Windows.Forms.MaskedTextBox
        Me.txtREFEROUTHOSP = New System.Windows.Forms.MaskedTextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.txtTYPEOUT = New System.Windows.Forms.MaskedTextBox
        Me.cboTYPEOUT = New System.Windows.Forms.ComboBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.cmdPrintMoney = New System.Windows.Forms.Button
        Me.cmdMedCer = New System.Windows.Forms.Button
        Me.cmdCHARGE_REFRESH = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrintDrug = New System.Windows.Forms.Button
        Me.cmdNewService = New System.Windows.Forms.Button
        Me.ListView13 = New System.Windows.Forms.ListView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cmdOtherSearch = New System.Windows.Forms.Button
        Me.ListView12 = New System.Windows.Forms.ListView
        Me.lblOtherPrice = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtSumOtherPrice = New System.Windows.Forms.TextBox
        Me.txtOtherName = New System.Windows.Forms.TextBox
        Me.txtOther = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.cmdOtherDel = New System.Windows.Forms.Button
        Me.cmdOtherAdd = New System.Windows.Forms.Button
        Me.ListView10 = New System.Windows.Forms.ListView
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.ListView11 = New System.Windows.Forms.ListView
        Me.cboLabResult = New System.Windows.Forms.ComboBox
        Me.lblLabPrice = New System.Windows.Forms.Label
        Me.txtLABRESULT = New System.Windows.Forms.TextBox
        Me.txtSumLabPrice = New System.Windows.Forms.TextBox
        Me.txtLAB = New System.Windows.Forms.TextBox
        Me.txtLABCODE = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.lblLABUNIT = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.cmdLabSearch = New System.Windows.Forms.Button
        Me.cmdLabDel = New System.Windows.Forms.Button
        Me.cmdLABADD = New System.Windows.Forms.Button
        Me.ListView9 = New System.Windows.Forms.ListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtDoseCode = New System.Windows.Forms.TextBox
        Me.ListView8 = New System.Windows.Forms.ListView
        Me.txtDrugAmountEdit = New System.Windows.Forms.TextBox
        Me.txtDose2 = New System.Windows.Forms.TextBox
        Me.txtDose1 = New System.Windows.Forms.TextBox
        Me.ListView15 = New System.Windows.Forms.ListView
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.txtDrug_Remark = New System.Windows.Forms.TextBox
        Me.txtDrugPAY = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.txtDrugAMOUNT = New System.Windows.Forms.TextBox
        Me.txtSunDrugPrice = New System.Windows.Forms.TextBox
        Me.txtDNAME = New System.Windows.Forms.TextBox
        Me.chkDrugStock = New System.Windows.Forms.CheckBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.lblDrugPrice = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.cmdDrugDoseEdit = New System.Windows.Forms.Button
        Me.cmdDrugSearch = New System.Windows.Forms.Button
        Me.cmdDrugDel = New System.Windows.Forms.Button
        Me.cmdDrugAdd = New System.Windows.Forms.Button
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.lblDrugAllergy = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.cmdDental = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ListView7 = New System.Windows.Forms.ListView
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtSumPrice = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.txtCHARGEITEM = New System.Windows.Forms.TextBox
        Me.txtSERVICECOST = New System.Windows.Forms.TextBox
        Me.txtDENTAL = New System.Windows.Forms.TextBox
        Me.txtProcedDesc = New System.Windows.Forms.TextBox
        Me.txtPROVIDER2 = New System.Windows.Forms.TextBox
        Me.txtSERVICEPRICE = New System.Windows.Forms.TextBox
        Me.txtPROCEDCODE = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.chkProPrice = New System.Windows.Forms.CheckBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.cboPROVIDER2 = New System.Windows.Forms.ComboBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmdProcSearch = New System.Windows.Forms.Button
        Me.picPx = New System.Windows.Forms.PictureBox
        Me.cmdDelPx = New System.Windows.Forms.Button
        Me.cmdAddPx = New System.Windows.Forms.Button
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label99 = New System.Windows.Forms.Label
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.ListView6 = New System.Windows.Forms.ListView
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtDx_Remark = New System.Windows.Forms.TextBox
        Me.txtDIAGTYPE = New System.Windows.Forms.TextBox
        Me.txtSdxDesc = New System.Windows.Forms.TextBox
        Me.txtPDxDesc = New System.Windows.Forms.TextBox
        Me.txtSDx = New System.Windows.Forms.TextBox
        Me.txtPDx = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.cboDIAGTYPE = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmdSdx = New System.Windows.Forms.Button
        Me.cmdPDx = New System.Windows.Forms.Button
        Me.PicSdx = New System.Windows.Forms.PictureBox
        Me.picPdx = New System.Windows.Forms.PictureBox
        Me.cmdDiagDel = New System.Windows.Forms.Button
        Me.cmdDiagAdd = New System.Windows.Forms.Button
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.ListView14 = New System.Windows.Forms.ListView
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdHealthStatus = New System.Windows.Forms.Button
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtDBP2 = New System.Windows.Forms.TextBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.txtSBP2 = New System.Windows.Forms.TextBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.cmdVitalSign = New System.Windows.Forms.Button
        Me.editAccident = New System.Windows.Forms.Button
        Me.editRefer = New System.Windows.Forms.Button
        Me.chkREFERIN = New System.Windows.Forms.CheckBox
        Me.chkACCIDENT = New System.Windows.Forms.CheckBox
        Me.cboTYPEIN = New System.Windows.Forms.ComboBox
        Me.txtTYPEIN = New System.Windows.Forms.MaskedTextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox
        Me.txtHEIGHT = New System.Windows.Forms.TextBox
        Me.txtWEIGHT = New System.Windows.Forms.TextBox
        Me.txtRR = New System.Windows.Forms.TextBox
        Me.txtPR = New System.Windows.Forms.TextBox
        Me.txtDBP = New System.Windows.Forms.TextBox
        Me.txtSBP = New System.Windows.Forms.TextBox
        Me.txtBTEMP = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView99 = New System.Windows.Forms.ListView
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdService = New System.Windows.Forms.Button
        Me.cmdHxDrugOther = New System.Windows.Forms.Button
        Me.cmdSearchAppoint = New System.Windows.Forms.Button
        Me.cmdServiceQueue = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdRxHx = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.cmdDtx = New System.Windows.Forms.Button
        Me.cmdLabResult = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelPingpong.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.PanelReferOut.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.picPx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.PicSdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.txtBIRTH)
        Me.GroupBox1.Controls.Add(Me.txtSex)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtHN)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(923, 110)
        Me.GroupBox1.TabIndex = 663
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(257, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 17)
        Me.Label44.TabIndex = 687
        Me.Label44.Text = "Label23"
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAGE.Location = New System.Drawing.Point(531, 78)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBIRTH.Location = New System.Drawing.Point(340, 78)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSex.Location = New System.Drawing.Point(128, 78)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(499, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(265, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(95, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPID.Location = New System.Drawing.Point(128, 23)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(313, 55)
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
        Me.txtName.Location = New System.Drawing.Point(340, 51)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHN.Location = New System.Drawing.Point(531, 23)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(478, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLName.Location = New System.Drawing.Point(531, 51)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(128, 51)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 25)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(412, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(502, 28)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(123, 25)
        Me.txtPROVIDER.TabIndex = 787
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(631, 27)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(341, 25)
        Me.cboPROVIDER.TabIndex = 788
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(430, 31)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 786
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(194, 27)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 785
        '
        'txtCLINIC
        '
        Me.txtCLINIC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCLINIC.HidePromptOnLeave = True
        Me.txtCLINIC.Location = New System.Drawing.Point(97, 87)
        Me.txtCLINIC.Mask = "00000"
        Me.txtCLINIC.Name = "txtCLINIC"
        Me.txtCLINIC.Size = New System.Drawing.Size(46, 25)
        Me.txtCLINIC.TabIndex = 784
        Me.txtCLINIC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCLINIC.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboCILNIC
        '
        Me.cboCILNIC.FormattingEnabled = True
        Me.cboCILNIC.Location = New System.Drawing.Point(149, 87)
        Me.cboCILNIC.Name = "cboCILNIC"
        Me.cboCILNIC.Size = New System.Drawing.Size(253, 25)
        Me.cboCILNIC.TabIndex = 783
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(15, 91)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 17)
        Me.Label33.TabIndex = 782
        Me.Label33.Text = "แผนกที่บริการ"
        '
        'optServPlace2
        '
        Me.optServPlace2.AutoSize = True
        Me.optServPlace2.Location = New System.Drawing.Point(204, 61)
        Me.optServPlace2.Name = "optServPlace2"
        Me.optServPlace2.Size = New System.Drawing.Size(109, 21)
        Me.optServPlace2.TabIndex = 781
        Me.optServPlace2.Text = "นอกหน่วยบริการ"
        Me.optServPlace2.UseVisualStyleBackColor = True
        '
        'optServPlace1
        '
        Me.optServPlace1.AutoSize = True
        Me.optServPlace1.Checked = True
        Me.optServPlace1.Location = New System.Drawing.Point(98, 61)
        Me.optServPlace1.Name = "optServPlace1"
        Me.optServPlace1.Size = New System.Drawing.Size(100, 21)
        Me.optServPlace1.TabIndex = 780
        Me.optServPlace1.TabStop = True
        Me.optServPlace1.Text = "ในหน่วยบริการ"
        Me.optServPlace1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(21, 63)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 17)
        Me.Label32.TabIndex = 779
        Me.Label32.Text = "การรับบริการ"
        '
        'txtTIME_SERV
        '
        Me.txtTIME_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTIME_SERV.Location = New System.Drawing.Point(312, 27)
        Me.txtTIME_SERV.Mask = "00:00:00"
        Me.txtTIME_SERV.Name = "txtTIME_SERV"
        Me.txtTIME_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtTIME_SERV.TabIndex = 778
        Me.txtTIME_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTIME_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(98, 27)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 776
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(232, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 17)
        Me.Label8.TabIndex = 775
        Me.Label8.Text = "เวลารับบริการ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 17)
        Me.Label9.TabIndex = 774
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmdRight)
        Me.GroupBox2.Controls.Add(Me.lblINTYPE_NEW)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.lblINSID)
        Me.GroupBox2.Controls.Add(Me.lblMAIN)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label61)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.cmdDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.txtTIME_SERV)
        Me.GroupBox2.Controls.Add(Me.txtCLINIC)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.cboCILNIC)
        Me.GroupBox2.Controls.Add(Me.optServPlace1)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.optServPlace2)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1034, 124)
        Me.GroupBox2.TabIndex = 789
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การให้บริการ"
        '
        'cmdRight
        '
        Me.cmdRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRight.Image = My.Resources.Resources.nhso1
        Me.cmdRight.Location = New System.Drawing.Point(988, 81)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(40, 40)
        Me.cmdRight.TabIndex = 804
        Me.cmdRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'lblINTYPE_NEW
        '
        Me.lblINTYPE_NEW.AutoSize = True
        Me.lblINTYPE_NEW.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_NEW.Location = New System.Drawing.Point(514, 63)
        Me.lblINTYPE_NEW.Name = "lblINTYPE_NEW"
        Me.lblINTYPE_NEW.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_NEW.TabIndex = 791
        Me.lblINTYPE_NEW.Text = "Label23"
        '
        'lblINSID
        '
        Me.lblINSID.AutoSize = True
        Me.lblINSID.ForeColor = System.Drawing.Color.Blue
        Me.lblINSID.Location = New System.Drawing.Point(858, 93)
        Me.lblINSID.Name = "lblINSID"
        Me.lblINSID.Size = New System.Drawing.Size(53, 17)
        Me.lblINSID.TabIndex = 792
        Me.lblINSID.Text = "Label23"
        Me.lblINSID.Visible = False
        '
        'lblMAIN
        '
        Me.lblMAIN.AutoSize = True
        Me.lblMAIN.ForeColor = System.Drawing.Color.Blue
        Me.lblMAIN.Location = New System.Drawing.Point(543, 94)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(53, 17)
        Me.lblMAIN.TabIndex = 793
        Me.lblMAIN.Text = "Label23"
        Me.lblMAIN.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(793, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(54, 17)
        Me.Label7.TabIndex = 791
        Me.Label7.Text = "เลขที่บัตร"
        Me.Label7.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(430, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 17)
        Me.Label2.TabIndex = 790
        Me.Label2.Text = "สิทธิการรักษา"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(430, 93)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(100, 17)
        Me.Label61.TabIndex = 790
        Me.Label61.Text = "สถานพยาบาลหลัก"
        Me.Label61.Visible = False
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_SERV.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(985, 27)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_SERV.TabIndex = 777
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        Me.cmdDATE_SERV.Visible = False
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button11.Location = New System.Drawing.Point(80, 91)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(58, 27)
        Me.Button11.TabIndex = 887
        Me.Button11.Text = "+4 Wk"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button12.Location = New System.Drawing.Point(16, 91)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(58, 27)
        Me.Button12.TabIndex = 886
        Me.Button12.Text = "+1 Wk"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Location = New System.Drawing.Point(80, 58)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(58, 27)
        Me.Button9.TabIndex = 885
        Me.Button9.Text = "4Wk"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.Location = New System.Drawing.Point(16, 58)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(58, 27)
        Me.Button10.TabIndex = 884
        Me.Button10.Text = "3Wk"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Location = New System.Drawing.Point(80, 25)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 27)
        Me.Button7.TabIndex = 883
        Me.Button7.Text = "2Wk"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Location = New System.Drawing.Point(16, 25)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 27)
        Me.Button8.TabIndex = 882
        Me.Button8.Text = "1 Wk"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker2.Location = New System.Drawing.Point(119, 124)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker2.TabIndex = 803
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 17)
        Me.Label4.TabIndex = 794
        Me.Label4.Text = "นัดหมาย"
        '
        'txtAPDATE
        '
        Me.txtAPDATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAPDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAPDATE.Location = New System.Drawing.Point(16, 124)
        Me.txtAPDATE.Mask = "00/00/0000"
        Me.txtAPDATE.Name = "txtAPDATE"
        Me.txtAPDATE.Size = New System.Drawing.Size(97, 25)
        Me.txtAPDATE.TabIndex = 795
        Me.txtAPDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAPDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtAPDATE.ValidatingType = GetType(Date)
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'PanelPingpong
        '
        Me.PanelPingpong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPingpong.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPingpong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPingpong.Controls.Add(Me.Label95)
        Me.PanelPingpong.Location = New System.Drawing.Point(714, 15)
        Me.PanelPingpong.Name = "PanelPingpong"
        Me.PanelPingpong.Size = New System.Drawing.Size(83, 27)
        Me.PanelPingpong.TabIndex = 891
        Me.ToolTip1.SetToolTip(Me.PanelPingpong, "ปิงปอง 7 สี")
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(10, 5)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 17)
        Me.Label95.TabIndex = 891
        Me.Label95.Text = "ปิงปอง 7 สี"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = My.Resources.Resources.a_lab1
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(1052, 401)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(133, 38)
        Me.Button5.TabIndex = 857
        Me.Button5.Text = "ประวัติการ Lab"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button5, "ประวัติการใช้ยา")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Image = My.Resources.Resources.a_edit4
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(865, 91)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(133, 38)
        Me.Button6.TabIndex = 892
        Me.Button6.Text = "บันทึกตรวจร่างกาย"
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button6, "บันทึกการตรวจร่างการ")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'cmdPI
        '
        Me.cmdPI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPI.Image = My.Resources.Resources.a_check
        Me.cmdPI.Location = New System.Drawing.Point(540, 14)
        Me.cmdPI.Name = "cmdPI"
        Me.cmdPI.Size = New System.Drawing.Size(83, 28)
        Me.cmdPI.TabIndex = 958
        Me.cmdPI.Text = "PI,HI"
        Me.cmdPI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPI, "ประวัติการใช้ยาที่อื่น")
        Me.cmdPI.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.DateTimePicker2)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.txtAPDATE)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.cmdAppoint)
        Me.Panel1.Controls.Add(Me.cmdLABappoint)
        Me.Panel1.Location = New System.Drawing.Point(858, 63)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(153, 237)
        Me.Panel1.TabIndex = 688
        '
        'cmdAppoint
        '
        Me.cmdAppoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAppoint.Image = My.Resources.Resources.a_calendar
        Me.cmdAppoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAppoint.Location = New System.Drawing.Point(16, 152)
        Me.cmdAppoint.Name = "cmdAppoint"
        Me.cmdAppoint.Size = New System.Drawing.Size(122, 35)
        Me.cmdAppoint.TabIndex = 812
        Me.cmdAppoint.Text = "บันทึกนัดหมาย"
        Me.cmdAppoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAppoint.UseVisualStyleBackColor = True
        '
        'cmdLABappoint
        '
        Me.cmdLABappoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABappoint.Image = My.Resources.Resources.a_lab1
        Me.cmdLABappoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLABappoint.Location = New System.Drawing.Point(16, 193)
        Me.cmdLABappoint.Name = "cmdLABappoint"
        Me.cmdLABappoint.Size = New System.Drawing.Size(122, 35)
        Me.cmdLABappoint.TabIndex = 866
        Me.cmdLABappoint.Text = "นัดตรวจ LAB"
        Me.cmdLABappoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLABappoint.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.Button16)
        Me.TabPage7.Controls.Add(Me.Panel1)
        Me.TabPage7.Controls.Add(Me.lblSUB)
        Me.TabPage7.Controls.Add(Me.chkDelService)
        Me.TabPage7.Controls.Add(Me.chkDelete)
        Me.TabPage7.Controls.Add(Me.txtINSTYPE_NEW)
        Me.TabPage7.Controls.Add(Me.cboINSTYPE_NEW)
        Me.TabPage7.Controls.Add(Me.Label45)
        Me.TabPage7.Controls.Add(Me.lblSumPayAll)
        Me.TabPage7.Controls.Add(Me.lblSumPriceAll)
        Me.TabPage7.Controls.Add(Me.Label83)
        Me.TabPage7.Controls.Add(Me.txtACTUALPAY)
        Me.TabPage7.Controls.Add(Me.Label84)
        Me.TabPage7.Controls.Add(Me.Label81)
        Me.TabPage7.Controls.Add(Me.Label82)
        Me.TabPage7.Controls.Add(Me.Label79)
        Me.TabPage7.Controls.Add(Me.Label80)
        Me.TabPage7.Controls.Add(Me.PanelReferOut)
        Me.TabPage7.Controls.Add(Me.txtTYPEOUT)
        Me.TabPage7.Controls.Add(Me.cboTYPEOUT)
        Me.TabPage7.Controls.Add(Me.Label68)
        Me.TabPage7.Controls.Add(Me.Label69)
        Me.TabPage7.Controls.Add(Me.Button15)
        Me.TabPage7.Controls.Add(Me.Button13)
        Me.TabPage7.Controls.Add(Me.cmdPrintMoney)
        Me.TabPage7.Controls.Add(Me.cmdMedCer)
        Me.TabPage7.Controls.Add(Me.cmdCHARGE_REFRESH)
        Me.TabPage7.Controls.Add(Me.cmdSave)
        Me.TabPage7.Controls.Add(Me.cmdPrintDrug)
        Me.TabPage7.Controls.Add(Me.cmdNewService)
        Me.TabPage7.Controls.Add(Me.ListView13)
        Me.TabPage7.ImageIndex = 6
        Me.TabPage7.Location = New System.Drawing.Point(4, 26)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "สรุปผลการบริการ (F8)"
        '
        'Button16
        '
        Me.Button16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button16.Image = My.Resources.Resources.a_print
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button16.Location = New System.Drawing.Point(739, 184)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(111, 35)
        Me.Button16.TabIndex = 890
        Me.Button16.Text = "ใบรับรองแพทย์"
        Me.Button16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button16.UseVisualStyleBackColor = True
        '
        'lblSUB
        '
        Me.lblSUB.AutoSize = True
        Me.lblSUB.ForeColor = System.Drawing.Color.Blue
        Me.lblSUB.Location = New System.Drawing.Point(716, 365)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(53, 17)
        Me.lblSUB.TabIndex = 867
        Me.lblSUB.Text = "Label23"
        Me.lblSUB.Visible = False
        '
        'chkDelService
        '
        Me.chkDelService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDelService.AutoSize = True
        Me.chkDelService.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelService.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelService.Location = New System.Drawing.Point(747, 13)
        Me.chkDelService.Name = "chkDelService"
        Me.chkDelService.Size = New System.Drawing.Size(134, 19)
        Me.chkDelService.TabIndex = 815
        Me.chkDelService.Text = "ยกเลิกข้อมูล Service"
        Me.chkDelService.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelete.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelete.Location = New System.Drawing.Point(749, 34)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(126, 19)
        Me.chkDelete.TabIndex = 814
        Me.chkDelete.Text = "ยกเลิกข้อมูลทั้งหมด"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'txtINSTYPE_NEW
        '
        Me.txtINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_NEW.HidePromptOnLeave = True
        Me.txtINSTYPE_NEW.Location = New System.Drawing.Point(213, 266)
        Me.txtINSTYPE_NEW.Mask = "0000"
        Me.txtINSTYPE_NEW.Name = "txtINSTYPE_NEW"
        Me.txtINSTYPE_NEW.Size = New System.Drawing.Size(47, 25)
        Me.txtINSTYPE_NEW.TabIndex = 775
        Me.txtINSTYPE_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINSTYPE_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINSTYPE_NEW
        '
        Me.cboINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboINSTYPE_NEW.FormattingEnabled = True
        Me.cboINSTYPE_NEW.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_NEW.Location = New System.Drawing.Point(265, 266)
        Me.cboINSTYPE_NEW.Name = "cboINSTYPE_NEW"
        Me.cboINSTYPE_NEW.Size = New System.Drawing.Size(280, 25)
        Me.cboINSTYPE_NEW.TabIndex = 776
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(146, 269)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 17)
        Me.Label45.TabIndex = 774
        Me.Label45.Text = "เลือกใช้สิทธิ"
        '
        'lblSumPayAll
        '
        Me.lblSumPayAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumPayAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSumPayAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumPayAll.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSumPayAll.Location = New System.Drawing.Point(431, 232)
        Me.lblSumPayAll.Name = "lblSumPayAll"
        Me.lblSumPayAll.Size = New System.Drawing.Size(88, 24)
        Me.lblSumPayAll.TabIndex = 809
        Me.lblSumPayAll.Text = "0.00"
        Me.lblSumPayAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPriceAll
        '
        Me.lblSumPriceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumPriceAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSumPriceAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumPriceAll.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSumPriceAll.Location = New System.Drawing.Point(242, 234)
        Me.lblSumPriceAll.Name = "lblSumPriceAll"
        Me.lblSumPriceAll.Size = New System.Drawing.Size(88, 24)
        Me.lblSumPriceAll.TabIndex = 795
        Me.lblSumPriceAll.Text = "0.00"
        Me.lblSumPriceAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label83
        '
        Me.Label83.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(692, 237)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 17)
        Me.Label83.TabIndex = 808
        Me.Label83.Text = "บาท"
        '
        'txtACTUALPAY
        '
        Me.txtACTUALPAY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtACTUALPAY.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtACTUALPAY.Location = New System.Drawing.Point(610, 233)
        Me.txtACTUALPAY.Name = "txtACTUALPAY"
        Me.txtACTUALPAY.Size = New System.Drawing.Size(76, 23)
        Me.txtACTUALPAY.TabIndex = 775
        Me.txtACTUALPAY.Text = "0.00"
        Me.txtACTUALPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtACTUALPAY.WordWrap = False
        '
        'Label84
        '
        Me.Label84.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(559, 237)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(46, 17)
        Me.Label84.TabIndex = 806
        Me.Label84.Text = "จ่ายจริง"
        '
        'Label81
        '
        Me.Label81.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(333, 237)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 17)
        Me.Label81.TabIndex = 804
        Me.Label81.Text = "บาท"
        '
        'Label82
        '
        Me.Label82.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(173, 237)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(72, 17)
        Me.Label82.TabIndex = 802
        Me.Label82.Text = "รวมค่าบริการ"
        '
        'Label79
        '
        Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(523, 237)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(29, 17)
        Me.Label79.TabIndex = 801
        Me.Label79.Text = "บาท"
        '
        'Label80
        '
        Me.Label80.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(367, 237)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(66, 17)
        Me.Label80.TabIndex = 799
        Me.Label80.Text = "รวมจ่ายเพิ่ม"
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
        Me.PanelReferOut.Location = New System.Drawing.Point(41, 323)
        Me.PanelReferOut.Name = "PanelReferOut"
        Me.PanelReferOut.Size = New System.Drawing.Size(635, 63)
        Me.PanelReferOut.TabIndex = 796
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
        Me.Label86.Location = New System.Drawing.Point(29, 7)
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
        Me.Label70.Location = New System.Drawing.Point(67, 34)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(98, 17)
        Me.Label70.TabIndex = 793
        Me.Label70.Text = "สาเหตุการส่งผู้ป่วย"
        '
        'txtTYPEOUT
        '
        Me.txtTYPEOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTYPEOUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEOUT.HidePromptOnLeave = True
        Me.txtTYPEOUT.Location = New System.Drawing.Point(213, 294)
        Me.txtTYPEOUT.Mask = "0"
        Me.txtTYPEOUT.Name = "txtTYPEOUT"
        Me.txtTYPEOUT.Size = New System.Drawing.Size(46, 25)
        Me.txtTYPEOUT.TabIndex = 776
        Me.txtTYPEOUT.Text = "1"
        Me.txtTYPEOUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEOUT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEOUT
        '
        Me.cboTYPEOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboTYPEOUT.FormattingEnabled = True
        Me.cboTYPEOUT.Location = New System.Drawing.Point(265, 294)
        Me.cboTYPEOUT.Name = "cboTYPEOUT"
        Me.cboTYPEOUT.Size = New System.Drawing.Size(411, 25)
        Me.cboTYPEOUT.TabIndex = 775
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(7, 5)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(142, 17)
        Me.Label68.TabIndex = 787
        Me.Label68.Text = "สรุปค่าใช้จ่ายแยกตามหมวด"
        '
        'Label69
        '
        Me.Label69.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(11, 297)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(201, 17)
        Me.Label69.TabIndex = 774
        Me.Label69.Text = "สถานนะผู้มารับบริการเมื่อเสร็จสิ้นบริการ"
        '
        'Button15
        '
        Me.Button15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button15.Image = My.Resources.Resources.a_error2
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(874, 306)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(122, 35)
        Me.Button15.TabIndex = 889
        Me.Button15.Text = "  บันทึกเตือน"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Image = My.Resources.Resources.a_print
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(739, 224)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(111, 35)
        Me.Button13.TabIndex = 888
        Me.Button13.Text = " พิมพ์ใบแพทย์"
        Me.Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button13.UseVisualStyleBackColor = True
        '
        'cmdPrintMoney
        '
        Me.cmdPrintMoney.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintMoney.Image = My.Resources.Resources.a_print
        Me.cmdPrintMoney.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintMoney.Location = New System.Drawing.Point(739, 265)
        Me.cmdPrintMoney.Name = "cmdPrintMoney"
        Me.cmdPrintMoney.Size = New System.Drawing.Size(110, 35)
        Me.cmdPrintMoney.TabIndex = 816
        Me.cmdPrintMoney.Text = " พิมพ์ใบรักษา"
        Me.cmdPrintMoney.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintMoney.UseVisualStyleBackColor = True
        '
        'cmdMedCer
        '
        Me.cmdMedCer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMedCer.Image = My.Resources.Resources.a_print
        Me.cmdMedCer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMedCer.Location = New System.Drawing.Point(739, 306)
        Me.cmdMedCer.Name = "cmdMedCer"
        Me.cmdMedCer.Size = New System.Drawing.Size(112, 35)
        Me.cmdMedCer.TabIndex = 817
        Me.cmdMedCer.Text = "พิมพ์ใบรับรอง"
        Me.cmdMedCer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMedCer.UseVisualStyleBackColor = True
        '
        'cmdCHARGE_REFRESH
        '
        Me.cmdCHARGE_REFRESH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCHARGE_REFRESH.Image = My.Resources.Resources.a_refresh
        Me.cmdCHARGE_REFRESH.Location = New System.Drawing.Point(137, 229)
        Me.cmdCHARGE_REFRESH.Name = "cmdCHARGE_REFRESH"
        Me.cmdCHARGE_REFRESH.Size = New System.Drawing.Size(34, 30)
        Me.cmdCHARGE_REFRESH.TabIndex = 818
        Me.cmdCHARGE_REFRESH.UseVisualStyleBackColor = True
        Me.cmdCHARGE_REFRESH.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(739, 63)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(111, 35)
        Me.cmdSave.TabIndex = 811
        Me.cmdSave.Text = "    บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrintDrug
        '
        Me.cmdPrintDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintDrug.Image = My.Resources.Resources.a_print
        Me.cmdPrintDrug.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintDrug.Location = New System.Drawing.Point(739, 144)
        Me.cmdPrintDrug.Name = "cmdPrintDrug"
        Me.cmdPrintDrug.Size = New System.Drawing.Size(111, 35)
        Me.cmdPrintDrug.TabIndex = 815
        Me.cmdPrintDrug.Text = " พิมพ์ฉลากยา"
        Me.cmdPrintDrug.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintDrug.UseVisualStyleBackColor = True
        '
        'cmdNewService
        '
        Me.cmdNewService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewService.Image = My.Resources.Resources.a_next
        Me.cmdNewService.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewService.Location = New System.Drawing.Point(739, 104)
        Me.cmdNewService.Name = "cmdNewService"
        Me.cmdNewService.Size = New System.Drawing.Size(111, 35)
        Me.cmdNewService.TabIndex = 813
        Me.cmdNewService.Text = "  บริการต่อ"
        Me.cmdNewService.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNewService.UseVisualStyleBackColor = True
        '
        'ListView13
        '
        Me.ListView13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView13.FullRowSelect = True
        Me.ListView13.Location = New System.Drawing.Point(10, 22)
        Me.ListView13.Name = "ListView13"
        Me.ListView13.Size = New System.Drawing.Size(716, 206)
        Me.ListView13.TabIndex = 748
        Me.ListView13.UseCompatibleStateImageBehavior = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.cmdOtherSearch)
        Me.TabPage4.Controls.Add(Me.ListView12)
        Me.TabPage4.Controls.Add(Me.lblOtherPrice)
        Me.TabPage4.Controls.Add(Me.Label58)
        Me.TabPage4.Controls.Add(Me.txtSumOtherPrice)
        Me.TabPage4.Controls.Add(Me.txtOtherName)
        Me.TabPage4.Controls.Add(Me.txtOther)
        Me.TabPage4.Controls.Add(Me.Label67)
        Me.TabPage4.Controls.Add(Me.Label60)
        Me.TabPage4.Controls.Add(Me.Label62)
        Me.TabPage4.Controls.Add(Me.Label64)
        Me.TabPage4.Controls.Add(Me.cmdOtherDel)
        Me.TabPage4.Controls.Add(Me.cmdOtherAdd)
        Me.TabPage4.Controls.Add(Me.ListView10)
        Me.TabPage4.ImageIndex = 7
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ค่าใช้จ่ายเพิ่มเติม (F7)"
        '
        'cmdOtherSearch
        '
        Me.cmdOtherSearch.Image = My.Resources.Resources.a_search
        Me.cmdOtherSearch.Location = New System.Drawing.Point(615, 15)
        Me.cmdOtherSearch.Name = "cmdOtherSearch"
        Me.cmdOtherSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdOtherSearch.TabIndex = 857
        Me.cmdOtherSearch.UseVisualStyleBackColor = True
        '
        'ListView12
        '
        Me.ListView12.FullRowSelect = True
        Me.ListView12.Location = New System.Drawing.Point(116, 38)
        Me.ListView12.Name = "ListView12"
        Me.ListView12.Size = New System.Drawing.Size(493, 247)
        Me.ListView12.TabIndex = 790
        Me.ListView12.UseCompatibleStateImageBehavior = False
        '
        'lblOtherPrice
        '
        Me.lblOtherPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblOtherPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOtherPrice.Location = New System.Drawing.Point(116, 42)
        Me.lblOtherPrice.Name = "lblOtherPrice"
        Me.lblOtherPrice.Size = New System.Drawing.Size(74, 23)
        Me.lblOtherPrice.TabIndex = 851
        Me.lblOtherPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(983, 368)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 17)
        Me.Label58.TabIndex = 798
        Me.Label58.Text = "บาท"
        '
        'txtSumOtherPrice
        '
        Me.txtSumOtherPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumOtherPrice.Location = New System.Drawing.Point(901, 364)
        Me.txtSumOtherPrice.Name = "txtSumOtherPrice"
        Me.txtSumOtherPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumOtherPrice.TabIndex = 797
        Me.txtSumOtherPrice.Text = "0.00"
        Me.txtSumOtherPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumOtherPrice.WordWrap = False
        '
        'txtOtherName
        '
        Me.txtOtherName.Location = New System.Drawing.Point(196, 15)
        Me.txtOtherName.Name = "txtOtherName"
        Me.txtOtherName.Size = New System.Drawing.Size(413, 25)
        Me.txtOtherName.TabIndex = 785
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(116, 15)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(74, 25)
        Me.txtOther.TabIndex = 784
        Me.txtOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label67
        '
        Me.Label67.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(826, 368)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(72, 17)
        Me.Label67.TabIndex = 796
        Me.Label67.Text = "รวมค่าบริการ"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(196, 46)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(29, 17)
        Me.Label60.TabIndex = 789
        Me.Label60.Text = "บาท"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(61, 46)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 17)
        Me.Label62.TabIndex = 788
        Me.Label62.Text = "ค่าบริการ"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(24, 18)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(89, 17)
        Me.Label64.TabIndex = 786
        Me.Label64.Text = "ค่าบริการเพิ่มเติม"
        '
        'cmdOtherDel
        '
        Me.cmdOtherDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherDel.Image = My.Resources.Resources.a_minus
        Me.cmdOtherDel.Location = New System.Drawing.Point(974, 49)
        Me.cmdOtherDel.Name = "cmdOtherDel"
        Me.cmdOtherDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdOtherDel.TabIndex = 749
        Me.cmdOtherDel.UseVisualStyleBackColor = True
        '
        'cmdOtherAdd
        '
        Me.cmdOtherAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherAdd.Image = My.Resources.Resources.a_add
        Me.cmdOtherAdd.Location = New System.Drawing.Point(928, 49)
        Me.cmdOtherAdd.Name = "cmdOtherAdd"
        Me.cmdOtherAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdOtherAdd.TabIndex = 748
        Me.cmdOtherAdd.UseVisualStyleBackColor = True
        '
        'ListView10
        '
        Me.ListView10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView10.FullRowSelect = True
        Me.ListView10.Location = New System.Drawing.Point(10, 89)
        Me.ListView10.Name = "ListView10"
        Me.ListView10.Size = New System.Drawing.Size(1004, 269)
        Me.ListView10.TabIndex = 747
        Me.ListView10.UseCompatibleStateImageBehavior = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.ListView99)
        Me.TabPage6.Controls.Add(Me.Button4)
        Me.TabPage6.Controls.Add(Me.cmdDtx)
        Me.TabPage6.Controls.Add(Me.cmdLabResult)
        Me.TabPage6.Controls.Add(Me.Button14)
        Me.TabPage6.Controls.Add(Me.Label29)
        Me.TabPage6.Controls.Add(Me.ListView11)
        Me.TabPage6.Controls.Add(Me.cboLabResult)
        Me.TabPage6.Controls.Add(Me.lblLabPrice)
        Me.TabPage6.Controls.Add(Me.txtLABRESULT)
        Me.TabPage6.Controls.Add(Me.txtSumLabPrice)
        Me.TabPage6.Controls.Add(Me.txtLAB)
        Me.TabPage6.Controls.Add(Me.txtLABCODE)
        Me.TabPage6.Controls.Add(Me.Label65)
        Me.TabPage6.Controls.Add(Me.Label59)
        Me.TabPage6.Controls.Add(Me.lblLABUNIT)
        Me.TabPage6.Controls.Add(Me.Label66)
        Me.TabPage6.Controls.Add(Me.Label53)
        Me.TabPage6.Controls.Add(Me.Label57)
        Me.TabPage6.Controls.Add(Me.Label41)
        Me.TabPage6.Controls.Add(Me.cmdLabSearch)
        Me.TabPage6.Controls.Add(Me.cmdLabDel)
        Me.TabPage6.Controls.Add(Me.cmdLABADD)
        Me.TabPage6.Controls.Add(Me.ListView9)
        Me.TabPage6.ImageIndex = 3
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "การส่งตรวจ Lab (F6)"
        '
        'ListView11
        '
        Me.ListView11.FullRowSelect = True
        Me.ListView11.Location = New System.Drawing.Point(145, 116)
        Me.ListView11.Name = "ListView11"
        Me.ListView11.Size = New System.Drawing.Size(624, 247)
        Me.ListView11.TabIndex = 787
        Me.ListView11.UseCompatibleStateImageBehavior = False
        '
        'cboLabResult
        '
        Me.cboLabResult.FormattingEnabled = True
        Me.cboLabResult.Location = New System.Drawing.Point(650, 157)
        Me.cboLabResult.Name = "cboLabResult"
        Me.cboLabResult.Size = New System.Drawing.Size(164, 25)
        Me.cboLabResult.TabIndex = 855
        Me.cboLabResult.Visible = False
        '
        'lblLabPrice
        '
        Me.lblLabPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLabPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabPrice.Location = New System.Drawing.Point(190, 157)
        Me.lblLabPrice.Name = "lblLabPrice"
        Me.lblLabPrice.Size = New System.Drawing.Size(74, 23)
        Me.lblLabPrice.TabIndex = 850
        Me.lblLabPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLabPrice.Visible = False
        '
        'txtLABRESULT
        '
        Me.txtLABRESULT.Location = New System.Drawing.Point(651, 157)
        Me.txtLABRESULT.Name = "txtLABRESULT"
        Me.txtLABRESULT.Size = New System.Drawing.Size(122, 25)
        Me.txtLABRESULT.TabIndex = 784
        Me.txtLABRESULT.Text = "0.00"
        Me.txtLABRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABRESULT.Visible = False
        '
        'txtSumLabPrice
        '
        Me.txtSumLabPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumLabPrice.Location = New System.Drawing.Point(896, 363)
        Me.txtSumLabPrice.Name = "txtSumLabPrice"
        Me.txtSumLabPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumLabPrice.TabIndex = 794
        Me.txtSumLabPrice.Text = "0.00"
        Me.txtSumLabPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumLabPrice.WordWrap = False
        '
        'txtLAB
        '
        Me.txtLAB.Location = New System.Drawing.Point(274, 126)
        Me.txtLAB.Name = "txtLAB"
        Me.txtLAB.Size = New System.Drawing.Size(540, 25)
        Me.txtLAB.TabIndex = 779
        Me.txtLAB.Visible = False
        '
        'txtLABCODE
        '
        Me.txtLABCODE.Location = New System.Drawing.Point(190, 129)
        Me.txtLABCODE.Name = "txtLABCODE"
        Me.txtLABCODE.Size = New System.Drawing.Size(74, 25)
        Me.txtLABCODE.TabIndex = 778
        Me.txtLABCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABCODE.Visible = False
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(978, 367)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(29, 17)
        Me.Label65.TabIndex = 795
        Me.Label65.Text = "บาท"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(585, 160)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 17)
        Me.Label59.TabIndex = 785
        Me.Label59.Text = "ผลการตรวจ"
        Me.Label59.Visible = False
        '
        'lblLABUNIT
        '
        Me.lblLABUNIT.AutoSize = True
        Me.lblLABUNIT.Location = New System.Drawing.Point(648, 161)
        Me.lblLABUNIT.Name = "lblLABUNIT"
        Me.lblLABUNIT.Size = New System.Drawing.Size(37, 17)
        Me.lblLABUNIT.TabIndex = 786
        Me.lblLABUNIT.Text = "หน่วย"
        Me.lblLABUNIT.Visible = False
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(821, 367)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(72, 17)
        Me.Label66.TabIndex = 793
        Me.Label66.Text = "รวมค่าบริการ"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(266, 161)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 17)
        Me.Label53.TabIndex = 783
        Me.Label53.Text = "บาท"
        Me.Label53.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(133, 161)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 17)
        Me.Label57.TabIndex = 782
        Me.Label57.Text = "ค่าบริการ"
        Me.Label57.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(44, 132)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(140, 17)
        Me.Label41.TabIndex = 780
        Me.Label41.Text = "การตรวจทางห้องปฏิบัติการ"
        Me.Label41.Visible = False
        '
        'cmdLabSearch
        '
        Me.cmdLabSearch.Image = My.Resources.Resources.a_search
        Me.cmdLabSearch.Location = New System.Drawing.Point(153, 15)
        Me.cmdLabSearch.Name = "cmdLabSearch"
        Me.cmdLabSearch.Size = New System.Drawing.Size(53, 30)
        Me.cmdLabSearch.TabIndex = 854
        Me.cmdLabSearch.UseVisualStyleBackColor = True
        '
        'cmdLabDel
        '
        Me.cmdLabDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabDel.Image = My.Resources.Resources.a_minus
        Me.cmdLabDel.Location = New System.Drawing.Point(971, 15)
        Me.cmdLabDel.Name = "cmdLabDel"
        Me.cmdLabDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdLabDel.TabIndex = 746
        Me.cmdLabDel.UseVisualStyleBackColor = True
        '
        'cmdLABADD
        '
        Me.cmdLABADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABADD.Image = My.Resources.Resources.a_add
        Me.cmdLABADD.Location = New System.Drawing.Point(925, 15)
        Me.cmdLABADD.Name = "cmdLABADD"
        Me.cmdLABADD.Size = New System.Drawing.Size(40, 31)
        Me.cmdLABADD.TabIndex = 785
        Me.cmdLABADD.UseVisualStyleBackColor = True
        Me.cmdLABADD.Visible = False
        '
        'ListView9
        '
        Me.ListView9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView9.FullRowSelect = True
        Me.ListView9.Location = New System.Drawing.Point(10, 51)
        Me.ListView9.Name = "ListView9"
        Me.ListView9.Size = New System.Drawing.Size(1003, 307)
        Me.ListView9.TabIndex = 743
        Me.ListView9.UseCompatibleStateImageBehavior = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.txtDoseCode)
        Me.TabPage3.Controls.Add(Me.ListView8)
        Me.TabPage3.Controls.Add(Me.txtDrugAmountEdit)
        Me.TabPage3.Controls.Add(Me.txtDose2)
        Me.TabPage3.Controls.Add(Me.txtDose1)
        Me.TabPage3.Controls.Add(Me.ListView15)
        Me.TabPage3.Controls.Add(Me.chkAll)
        Me.TabPage3.Controls.Add(Me.Label90)
        Me.TabPage3.Controls.Add(Me.txtDrug_Remark)
        Me.TabPage3.Controls.Add(Me.txtDrugPAY)
        Me.TabPage3.Controls.Add(Me.TextBox4)
        Me.TabPage3.Controls.Add(Me.txtDrugAMOUNT)
        Me.TabPage3.Controls.Add(Me.txtSunDrugPrice)
        Me.TabPage3.Controls.Add(Me.txtDNAME)
        Me.TabPage3.Controls.Add(Me.chkDrugStock)
        Me.TabPage3.Controls.Add(Me.Label87)
        Me.TabPage3.Controls.Add(Me.lblDrugPrice)
        Me.TabPage3.Controls.Add(Me.Label55)
        Me.TabPage3.Controls.Add(Me.Label56)
        Me.TabPage3.Controls.Add(Me.lblUnit)
        Me.TabPage3.Controls.Add(Me.Label54)
        Me.TabPage3.Controls.Add(Me.Label51)
        Me.TabPage3.Controls.Add(Me.Label52)
        Me.TabPage3.Controls.Add(Me.Label50)
        Me.TabPage3.Controls.Add(Me.cmdDrugDoseEdit)
        Me.TabPage3.Controls.Add(Me.cmdDrugSearch)
        Me.TabPage3.Controls.Add(Me.cmdDrugDel)
        Me.TabPage3.Controls.Add(Me.cmdDrugAdd)
        Me.TabPage3.Controls.Add(Me.ListView4)
        Me.TabPage3.Controls.Add(Me.lblDrugAllergy)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "การใช้ยา/เวชภัณฑ์ (F5)"
        '
        'txtDoseCode
        '
        Me.txtDoseCode.Location = New System.Drawing.Point(273, 329)
        Me.txtDoseCode.Name = "txtDoseCode"
        Me.txtDoseCode.Size = New System.Drawing.Size(100, 25)
        Me.txtDoseCode.TabIndex = 1037
        Me.txtDoseCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDoseCode.Visible = False
        '
        'ListView8
        '
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(83, 51)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(660, 251)
        Me.ListView8.TabIndex = 783
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'txtDrugAmountEdit
        '
        Me.txtDrugAmountEdit.Location = New System.Drawing.Point(167, 329)
        Me.txtDrugAmountEdit.Name = "txtDrugAmountEdit"
        Me.txtDrugAmountEdit.Size = New System.Drawing.Size(100, 25)
        Me.txtDrugAmountEdit.TabIndex = 1036
        Me.txtDrugAmountEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDrugAmountEdit.Visible = False
        '
        'txtDose2
        '
        Me.txtDose2.Location = New System.Drawing.Point(282, 54)
        Me.txtDose2.Name = "txtDose2"
        Me.txtDose2.Size = New System.Drawing.Size(461, 25)
        Me.txtDose2.TabIndex = 957
        '
        'txtDose1
        '
        Me.txtDose1.Location = New System.Drawing.Point(83, 54)
        Me.txtDose1.Name = "txtDose1"
        Me.txtDose1.Size = New System.Drawing.Size(194, 25)
        Me.txtDose1.TabIndex = 956
        Me.txtDose1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView15
        '
        Me.ListView15.FullRowSelect = True
        Me.ListView15.Location = New System.Drawing.Point(83, 76)
        Me.ListView15.Name = "ListView15"
        Me.ListView15.Size = New System.Drawing.Size(660, 231)
        Me.ListView15.TabIndex = 958
        Me.ListView15.UseCompatibleStateImageBehavior = False
        '
        'chkAll
        '
        Me.chkAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAll.AutoSize = True
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.Location = New System.Drawing.Point(10, 326)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(128, 21)
        Me.chkAll.TabIndex = 954
        Me.chkAll.Text = "พิมพ์ฉลากยาทั้งหมด"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Label90
        '
        Me.Label90.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(16, 353)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(74, 17)
        Me.Label90.TabIndex = 953
        Me.Label90.Text = "บันทึกเพิ่มเติม"
        '
        'txtDrug_Remark
        '
        Me.txtDrug_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDrug_Remark.Location = New System.Drawing.Point(93, 351)
        Me.txtDrug_Remark.Multiline = True
        Me.txtDrug_Remark.Name = "txtDrug_Remark"
        Me.txtDrug_Remark.Size = New System.Drawing.Size(671, 32)
        Me.txtDrug_Remark.TabIndex = 952
        '
        'txtDrugPAY
        '
        Me.txtDrugPAY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDrugPAY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDrugPAY.Location = New System.Drawing.Point(775, 77)
        Me.txtDrugPAY.Name = "txtDrugPAY"
        Me.txtDrugPAY.Size = New System.Drawing.Size(128, 25)
        Me.txtDrugPAY.TabIndex = 857
        Me.txtDrugPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDrugPAY.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(10, 366)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 25)
        Me.TextBox4.TabIndex = 855
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox4.Visible = False
        '
        'txtDrugAMOUNT
        '
        Me.txtDrugAMOUNT.Location = New System.Drawing.Point(84, 82)
        Me.txtDrugAMOUNT.Name = "txtDrugAMOUNT"
        Me.txtDrugAMOUNT.Size = New System.Drawing.Size(74, 25)
        Me.txtDrugAMOUNT.TabIndex = 750
        Me.txtDrugAMOUNT.Text = "0"
        Me.txtDrugAMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSunDrugPrice
        '
        Me.txtSunDrugPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSunDrugPrice.Location = New System.Drawing.Point(891, 347)
        Me.txtSunDrugPrice.Name = "txtSunDrugPrice"
        Me.txtSunDrugPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSunDrugPrice.TabIndex = 791
        Me.txtSunDrugPrice.Text = "0.00"
        Me.txtSunDrugPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSunDrugPrice.WordWrap = False
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(83, 26)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(660, 25)
        Me.txtDNAME.TabIndex = 748
        '
        'chkDrugStock
        '
        Me.chkDrugStock.AutoSize = True
        Me.chkDrugStock.BackColor = System.Drawing.SystemColors.Control
        Me.chkDrugStock.Location = New System.Drawing.Point(12, 4)
        Me.chkDrugStock.Name = "chkDrugStock"
        Me.chkDrugStock.Size = New System.Drawing.Size(93, 21)
        Me.chkDrugStock.TabIndex = 858
        Me.chkDrugStock.Text = "ตัด Stock ยา"
        Me.chkDrugStock.UseVisualStyleBackColor = False
        Me.chkDrugStock.Visible = False
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(16, 57)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(64, 17)
        Me.Label87.TabIndex = 853
        Me.Label87.Text = "วิธีการใช้ยา"
        '
        'lblDrugPrice
        '
        Me.lblDrugPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDrugPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrugPrice.Location = New System.Drawing.Point(282, 81)
        Me.lblDrugPrice.Name = "lblDrugPrice"
        Me.lblDrugPrice.Size = New System.Drawing.Size(76, 23)
        Me.lblDrugPrice.TabIndex = 849
        Me.lblDrugPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(364, 85)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(29, 17)
        Me.Label55.TabIndex = 798
        Me.Label55.Text = "บาท"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(222, 85)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(59, 17)
        Me.Label56.TabIndex = 797
        Me.Label56.Text = "จำนวนเงิน"
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.Location = New System.Drawing.Point(164, 85)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(0, 17)
        Me.lblUnit.TabIndex = 795
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(37, 85)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(43, 17)
        Me.Label54.TabIndex = 794
        Me.Label54.Text = "จำนวน"
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(973, 351)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(29, 17)
        Me.Label51.TabIndex = 792
        Me.Label51.Text = "บาท"
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(770, 351)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(116, 17)
        Me.Label52.TabIndex = 790
        Me.Label52.Text = "รวมค่ายาและเวชภัณฑ์"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 29)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(72, 17)
        Me.Label50.TabIndex = 747
        Me.Label50.Text = "ยา/เวชภัณฑ์"
        '
        'cmdDrugDoseEdit
        '
        Me.cmdDrugDoseEdit.Image = My.Resources.Resources.a_edit4
        Me.cmdDrugDoseEdit.Location = New System.Drawing.Point(749, 54)
        Me.cmdDrugDoseEdit.Name = "cmdDrugDoseEdit"
        Me.cmdDrugDoseEdit.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugDoseEdit.TabIndex = 856
        Me.cmdDrugDoseEdit.UseVisualStyleBackColor = True
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(749, 20)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 32)
        Me.cmdDrugSearch.TabIndex = 782
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'cmdDrugDel
        '
        Me.cmdDrugDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugDel.Image = My.Resources.Resources.a_minus
        Me.cmdDrugDel.Location = New System.Drawing.Point(971, 77)
        Me.cmdDrugDel.Name = "cmdDrugDel"
        Me.cmdDrugDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugDel.TabIndex = 744
        Me.cmdDrugDel.UseVisualStyleBackColor = True
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(925, 77)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugAdd.TabIndex = 752
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'ListView4
        '
        Me.ListView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView4.CheckBoxes = True
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(10, 110)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(1001, 218)
        Me.ListView4.TabIndex = 742
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'lblDrugAllergy
        '
        Me.lblDrugAllergy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDrugAllergy.BackColor = System.Drawing.Color.SeaGreen
        Me.lblDrugAllergy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrugAllergy.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDrugAllergy.ForeColor = System.Drawing.Color.White
        Me.lblDrugAllergy.Location = New System.Drawing.Point(0, 0)
        Me.lblDrugAllergy.Name = "lblDrugAllergy"
        Me.lblDrugAllergy.Size = New System.Drawing.Size(1024, 24)
        Me.lblDrugAllergy.TabIndex = 741
        Me.lblDrugAllergy.Text = "ไม่มีประวัติการแพ้ยาหรือการแพ้อื่นๆ"
        Me.lblDrugAllergy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDrugAllergy.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.cmdDental)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.ListView7)
        Me.TabPage2.Controls.Add(Me.Label49)
        Me.TabPage2.Controls.Add(Me.txtSumPrice)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.txtCHARGEITEM)
        Me.TabPage2.Controls.Add(Me.txtSERVICECOST)
        Me.TabPage2.Controls.Add(Me.txtDENTAL)
        Me.TabPage2.Controls.Add(Me.txtProcedDesc)
        Me.TabPage2.Controls.Add(Me.txtPROVIDER2)
        Me.TabPage2.Controls.Add(Me.txtSERVICEPRICE)
        Me.TabPage2.Controls.Add(Me.txtPROCEDCODE)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.chkProPrice)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.cboPROVIDER2)
        Me.TabPage2.Controls.Add(Me.Label48)
        Me.TabPage2.Controls.Add(Me.Label46)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.cmdProcSearch)
        Me.TabPage2.Controls.Add(Me.picPx)
        Me.TabPage2.Controls.Add(Me.cmdDelPx)
        Me.TabPage2.Controls.Add(Me.cmdAddPx)
        Me.TabPage2.Controls.Add(Me.ListView3)
        Me.TabPage2.ImageIndex = 4
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "หัตถการ (F4)"
        '
        'cmdDental
        '
        Me.cmdDental.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDental.Enabled = False
        Me.cmdDental.Image = My.Resources.Resources.c_tooth
        Me.cmdDental.Location = New System.Drawing.Point(10, 362)
        Me.cmdDental.Name = "cmdDental"
        Me.cmdDental.Size = New System.Drawing.Size(116, 27)
        Me.cmdDental.TabIndex = 794
        Me.cmdDental.Text = "บันทึกทันตกรรม"
        Me.cmdDental.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDental.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.a_wound
        Me.Button2.Location = New System.Drawing.Point(709, 13)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(82, 27)
        Me.Button2.TabIndex = 793
        Me.Button2.Text = "แผล, ฝี"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListView7
        '
        Me.ListView7.FullRowSelect = True
        Me.ListView7.Location = New System.Drawing.Point(68, 38)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Size = New System.Drawing.Size(603, 247)
        Me.ListView7.TabIndex = 778
        Me.ListView7.UseCompatibleStateImageBehavior = False
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(981, 368)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 17)
        Me.Label49.TabIndex = 789
        Me.Label49.Text = "บาท"
        '
        'txtSumPrice
        '
        Me.txtSumPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumPrice.Location = New System.Drawing.Point(899, 364)
        Me.txtSumPrice.Name = "txtSumPrice"
        Me.txtSumPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumPrice.TabIndex = 788
        Me.txtSumPrice.Text = "0.00"
        Me.txtSumPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumPrice.WordWrap = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(488, 0)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(58, 25)
        Me.TextBox2.TabIndex = 786
        Me.TextBox2.Text = "0"
        Me.TextBox2.Visible = False
        Me.TextBox2.WordWrap = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(552, -1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(58, 25)
        Me.TextBox1.TabIndex = 785
        Me.TextBox1.Visible = False
        Me.TextBox1.WordWrap = False
        '
        'txtCHARGEITEM
        '
        Me.txtCHARGEITEM.Location = New System.Drawing.Point(285, -1)
        Me.txtCHARGEITEM.Name = "txtCHARGEITEM"
        Me.txtCHARGEITEM.Size = New System.Drawing.Size(58, 25)
        Me.txtCHARGEITEM.TabIndex = 784
        Me.txtCHARGEITEM.Visible = False
        Me.txtCHARGEITEM.WordWrap = False
        '
        'txtSERVICECOST
        '
        Me.txtSERVICECOST.Location = New System.Drawing.Point(351, -1)
        Me.txtSERVICECOST.Name = "txtSERVICECOST"
        Me.txtSERVICECOST.Size = New System.Drawing.Size(58, 25)
        Me.txtSERVICECOST.TabIndex = 783
        Me.txtSERVICECOST.Text = "0.00"
        Me.txtSERVICECOST.Visible = False
        Me.txtSERVICECOST.WordWrap = False
        '
        'txtDENTAL
        '
        Me.txtDENTAL.Location = New System.Drawing.Point(422, -1)
        Me.txtDENTAL.Name = "txtDENTAL"
        Me.txtDENTAL.Size = New System.Drawing.Size(58, 25)
        Me.txtDENTAL.TabIndex = 782
        Me.txtDENTAL.Visible = False
        Me.txtDENTAL.WordWrap = False
        '
        'txtProcedDesc
        '
        Me.txtProcedDesc.Location = New System.Drawing.Point(152, 14)
        Me.txtProcedDesc.Name = "txtProcedDesc"
        Me.txtProcedDesc.Size = New System.Drawing.Size(519, 25)
        Me.txtProcedDesc.TabIndex = 777
        '
        'txtPROVIDER2
        '
        Me.txtPROVIDER2.BackColor = System.Drawing.Color.LightBlue
        Me.txtPROVIDER2.Location = New System.Drawing.Point(285, 43)
        Me.txtPROVIDER2.Name = "txtPROVIDER2"
        Me.txtPROVIDER2.Size = New System.Drawing.Size(113, 25)
        Me.txtPROVIDER2.TabIndex = 775
        Me.txtPROVIDER2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSERVICEPRICE
        '
        Me.txtSERVICEPRICE.Location = New System.Drawing.Point(69, 44)
        Me.txtSERVICEPRICE.Name = "txtSERVICEPRICE"
        Me.txtSERVICEPRICE.Size = New System.Drawing.Size(74, 25)
        Me.txtSERVICEPRICE.TabIndex = 698
        Me.txtSERVICEPRICE.Text = "0.00"
        Me.txtSERVICEPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPROCEDCODE
        '
        Me.txtPROCEDCODE.Location = New System.Drawing.Point(68, 14)
        Me.txtPROCEDCODE.Name = "txtPROCEDCODE"
        Me.txtPROCEDCODE.Size = New System.Drawing.Size(78, 25)
        Me.txtPROCEDCODE.TabIndex = 693
        Me.txtPROCEDCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(784, 368)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(113, 17)
        Me.Label30.TabIndex = 787
        Me.Label30.Text = "รวมค่าบริการหัตถการ"
        '
        'chkProPrice
        '
        Me.chkProPrice.AutoSize = True
        Me.chkProPrice.Checked = True
        Me.chkProPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProPrice.Location = New System.Drawing.Point(840, 11)
        Me.chkProPrice.Name = "chkProPrice"
        Me.chkProPrice.Size = New System.Drawing.Size(170, 21)
        Me.chkProPrice.TabIndex = 780
        Me.chkProPrice.Text = "เฉพาะหัตถการที่กำหนดไว้แล้ว"
        Me.chkProPrice.UseVisualStyleBackColor = True
        Me.chkProPrice.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(149, 47)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 17)
        Me.Label47.TabIndex = 700
        Me.Label47.Text = "บาท"
        '
        'cboPROVIDER2
        '
        Me.cboPROVIDER2.DropDownWidth = 316
        Me.cboPROVIDER2.FormattingEnabled = True
        Me.cboPROVIDER2.Location = New System.Drawing.Point(404, 44)
        Me.cboPROVIDER2.Name = "cboPROVIDER2"
        Me.cboPROVIDER2.Size = New System.Drawing.Size(267, 25)
        Me.cboPROVIDER2.TabIndex = 776
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(208, 47)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(71, 17)
        Me.Label48.TabIndex = 774
        Me.Label48.Text = "ผู้ทำหัตถการ"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(12, 47)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 17)
        Me.Label46.TabIndex = 699
        Me.Label46.Text = "ค่าบริการ"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(16, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 17)
        Me.Label40.TabIndex = 697
        Me.Label40.Text = "หัตถการ"
        '
        'cmdProcSearch
        '
        Me.cmdProcSearch.Image = My.Resources.Resources.a_search
        Me.cmdProcSearch.Location = New System.Drawing.Point(674, 13)
        Me.cmdProcSearch.Name = "cmdProcSearch"
        Me.cmdProcSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdProcSearch.TabIndex = 781
        Me.cmdProcSearch.UseVisualStyleBackColor = True
        '
        'picPx
        '
        Me.picPx.Image = My.Resources.Resources.c_warning
        Me.picPx.Location = New System.Drawing.Point(648, 15)
        Me.picPx.Name = "picPx"
        Me.picPx.Size = New System.Drawing.Size(23, 22)
        Me.picPx.TabIndex = 779
        Me.picPx.TabStop = False
        '
        'cmdDelPx
        '
        Me.cmdDelPx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelPx.Image = My.Resources.Resources.a_minus
        Me.cmdDelPx.Location = New System.Drawing.Point(974, 42)
        Me.cmdDelPx.Name = "cmdDelPx"
        Me.cmdDelPx.Size = New System.Drawing.Size(40, 31)
        Me.cmdDelPx.TabIndex = 696
        Me.cmdDelPx.UseVisualStyleBackColor = True
        '
        'cmdAddPx
        '
        Me.cmdAddPx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddPx.Image = My.Resources.Resources.a_add
        Me.cmdAddPx.Location = New System.Drawing.Point(928, 42)
        Me.cmdAddPx.Name = "cmdAddPx"
        Me.cmdAddPx.Size = New System.Drawing.Size(40, 31)
        Me.cmdAddPx.TabIndex = 695
        Me.cmdAddPx.UseVisualStyleBackColor = True
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(10, 78)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(1004, 280)
        Me.ListView3.TabIndex = 691
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label99)
        Me.TabPage1.Controls.Add(Me.ListView5)
        Me.TabPage1.Controls.Add(Me.ListView6)
        Me.TabPage1.Controls.Add(Me.Label89)
        Me.TabPage1.Controls.Add(Me.txtDx_Remark)
        Me.TabPage1.Controls.Add(Me.txtDIAGTYPE)
        Me.TabPage1.Controls.Add(Me.txtSdxDesc)
        Me.TabPage1.Controls.Add(Me.txtPDxDesc)
        Me.TabPage1.Controls.Add(Me.txtSDx)
        Me.TabPage1.Controls.Add(Me.txtPDx)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.cboDIAGTYPE)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.cmdSdx)
        Me.TabPage1.Controls.Add(Me.cmdPDx)
        Me.TabPage1.Controls.Add(Me.PicSdx)
        Me.TabPage1.Controls.Add(Me.picPdx)
        Me.TabPage1.Controls.Add(Me.cmdDiagDel)
        Me.TabPage1.Controls.Add(Me.cmdDiagAdd)
        Me.TabPage1.Controls.Add(Me.ListView2)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.ImageIndex = 5
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "การวินิจฉัย (F3)"
        '
        'Label99
        '
        Me.Label99.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label99.AutoSize = True
        Me.Label99.ForeColor = System.Drawing.Color.Crimson
        Me.Label99.Location = New System.Drawing.Point(139, 328)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(135, 17)
        Me.Label99.TabIndex = 952
        Me.Label99.Text = "ข้อมูลการวินิจฉัยโรคเรื้อรัง"
        '
        'ListView5
        '
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(109, 33)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(555, 247)
        Me.ListView5.TabIndex = 744
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'ListView6
        '
        Me.ListView6.FullRowSelect = True
        Me.ListView6.Location = New System.Drawing.Point(109, 63)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Size = New System.Drawing.Size(555, 247)
        Me.ListView6.TabIndex = 745
        Me.ListView6.UseCompatibleStateImageBehavior = False
        '
        'Label89
        '
        Me.Label89.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(12, 328)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(123, 17)
        Me.Label89.TabIndex = 951
        Me.Label89.Text = "บันทึกเพิ่มเติมคำวินิจฉัย"
        '
        'txtDx_Remark
        '
        Me.txtDx_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark.Location = New System.Drawing.Point(12, 343)
        Me.txtDx_Remark.Multiline = True
        Me.txtDx_Remark.Name = "txtDx_Remark"
        Me.txtDx_Remark.Size = New System.Drawing.Size(996, 42)
        Me.txtDx_Remark.TabIndex = 950
        '
        'txtDIAGTYPE
        '
        Me.txtDIAGTYPE.Location = New System.Drawing.Point(171, 70)
        Me.txtDIAGTYPE.MaxLength = 1
        Me.txtDIAGTYPE.Name = "txtDIAGTYPE"
        Me.txtDIAGTYPE.Size = New System.Drawing.Size(56, 25)
        Me.txtDIAGTYPE.TabIndex = 750
        Me.txtDIAGTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSdxDesc
        '
        Me.txtSdxDesc.Location = New System.Drawing.Point(170, 40)
        Me.txtSdxDesc.Name = "txtSdxDesc"
        Me.txtSdxDesc.Size = New System.Drawing.Size(493, 25)
        Me.txtSdxDesc.TabIndex = 747
        '
        'txtPDxDesc
        '
        Me.txtPDxDesc.Location = New System.Drawing.Point(171, 10)
        Me.txtPDxDesc.Name = "txtPDxDesc"
        Me.txtPDxDesc.Size = New System.Drawing.Size(493, 25)
        Me.txtPDxDesc.TabIndex = 746
        '
        'txtSDx
        '
        Me.txtSDx.Location = New System.Drawing.Point(109, 40)
        Me.txtSDx.Name = "txtSDx"
        Me.txtSDx.Size = New System.Drawing.Size(56, 25)
        Me.txtSDx.TabIndex = 701
        Me.txtSDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPDx
        '
        Me.txtPDx.Location = New System.Drawing.Point(109, 10)
        Me.txtPDx.Name = "txtPDx"
        Me.txtPDx.Size = New System.Drawing.Size(56, 25)
        Me.txtPDx.TabIndex = 688
        Me.txtPDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(32, 73)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(133, 17)
        Me.Label43.TabIndex = 743
        Me.Label43.Text = "ประเภทการวินิจฉัยโรครอง"
        '
        'cboDIAGTYPE
        '
        Me.cboDIAGTYPE.FormattingEnabled = True
        Me.cboDIAGTYPE.Items.AddRange(New Object() {"2 = การวินิจฉัยโรคร่วม (CO-MORBIDITY)", "3 = การวินิจฉัยโรคแทรก (COMPLICATION)", "4 = อื่นๆ (OTHER)", "5 = สาเหตุภายนอก (EXTERNAL CAUSE)"})
        Me.cboDIAGTYPE.Location = New System.Drawing.Point(232, 71)
        Me.cboDIAGTYPE.Name = "cboDIAGTYPE"
        Me.cboDIAGTYPE.Size = New System.Drawing.Size(432, 25)
        Me.cboDIAGTYPE.TabIndex = 702
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(11, 45)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(97, 17)
        Me.Label38.TabIndex = 699
        Me.Label38.Text = "การวินิจฉัยโรครอง"
        '
        'cmdSdx
        '
        Me.cmdSdx.Image = My.Resources.Resources.a_search
        Me.cmdSdx.Location = New System.Drawing.Point(668, 37)
        Me.cmdSdx.Name = "cmdSdx"
        Me.cmdSdx.Size = New System.Drawing.Size(33, 27)
        Me.cmdSdx.TabIndex = 783
        Me.cmdSdx.UseVisualStyleBackColor = True
        '
        'cmdPDx
        '
        Me.cmdPDx.Image = My.Resources.Resources.a_search
        Me.cmdPDx.Location = New System.Drawing.Point(668, 7)
        Me.cmdPDx.Name = "cmdPDx"
        Me.cmdPDx.Size = New System.Drawing.Size(33, 27)
        Me.cmdPDx.TabIndex = 782
        Me.cmdPDx.UseVisualStyleBackColor = True
        '
        'PicSdx
        '
        Me.PicSdx.Image = CType(resources.GetObject("PicSdx.Image"), System.Drawing.Image)
        Me.PicSdx.Location = New System.Drawing.Point(707, 40)
        Me.PicSdx.Name = "PicSdx"
        Me.PicSdx.Size = New System.Drawing.Size(23, 22)
        Me.PicSdx.TabIndex = 749
        Me.PicSdx.TabStop = False
        '
        'picPdx
        '
        Me.picPdx.Image = CType(resources.GetObject("picPdx.Image"), System.Drawing.Image)
        Me.picPdx.Location = New System.Drawing.Point(707, 10)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 748
        Me.picPdx.TabStop = False
        '
        'cmdDiagDel
        '
        Me.cmdDiagDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagDel.Image = My.Resources.Resources.a_minus
        Me.cmdDiagDel.Location = New System.Drawing.Point(975, 61)
        Me.cmdDiagDel.Name = "cmdDiagDel"
        Me.cmdDiagDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagDel.TabIndex = 698
        Me.cmdDiagDel.UseVisualStyleBackColor = True
        '
        'cmdDiagAdd
        '
        Me.cmdDiagAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagAdd.Image = My.Resources.Resources.a_add
        Me.cmdDiagAdd.Location = New System.Drawing.Point(929, 61)
        Me.cmdDiagAdd.Name = "cmdDiagAdd"
        Me.cmdDiagAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagAdd.TabIndex = 697
        Me.cmdDiagAdd.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(14, 99)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(1001, 226)
        Me.ListView2.TabIndex = 690
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 13)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(101, 17)
        Me.Label28.TabIndex = 687
        Me.Label28.Text = "การวินิจฉัยโรคหลัก"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.ListView14)
        Me.TabPage5.Controls.Add(Me.Label85)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.ListView1)
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.ImageIndex = 0
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1026, 392)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "การตรวจร่างกาย (F2)"
        '
        'ListView14
        '
        Me.ListView14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView14.FullRowSelect = True
        Me.ListView14.Location = New System.Drawing.Point(90, 74)
        Me.ListView14.Name = "ListView14"
        Me.ListView14.Size = New System.Drawing.Size(711, 247)
        Me.ListView14.TabIndex = 745
        Me.ListView14.UseCompatibleStateImageBehavior = False
        '
        'Label85
        '
        Me.Label85.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label85.AutoSize = True
        Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label85.Location = New System.Drawing.Point(514, 172)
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
        Me.ListView1.Size = New System.Drawing.Size(1004, 193)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.cmdPI)
        Me.GroupBox3.Controls.Add(Me.cmdHealthStatus)
        Me.GroupBox3.Controls.Add(Me.Label98)
        Me.GroupBox3.Controls.Add(Me.PanelPingpong)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Label94)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.cmdVitalSign)
        Me.GroupBox3.Controls.Add(Me.editAccident)
        Me.GroupBox3.Controls.Add(Me.editRefer)
        Me.GroupBox3.Controls.Add(Me.chkREFERIN)
        Me.GroupBox3.Controls.Add(Me.chkACCIDENT)
        Me.GroupBox3.Controls.Add(Me.cboTYPEIN)
        Me.GroupBox3.Controls.Add(Me.txtTYPEIN)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.txtHEADCIRCUM)
        Me.GroupBox3.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox3.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox3.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox3.Controls.Add(Me.txtRR)
        Me.GroupBox3.Controls.Add(Me.txtPR)
        Me.GroupBox3.Controls.Add(Me.txtDBP)
        Me.GroupBox3.Controls.Add(Me.txtSBP)
        Me.GroupBox3.Controls.Add(Me.txtBTEMP)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.txtCHIEFCOMP)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1004, 166)
        Me.GroupBox3.TabIndex = 663
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "รายะเอียดการตรวจร่างกาย"
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Image = My.Resources.Resources.a_charge
        Me.cmdHealthStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHealthStatus.Location = New System.Drawing.Point(865, 15)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(133, 35)
        Me.cmdHealthStatus.TabIndex = 957
        Me.cmdHealthStatus.Text = "   ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'Label98
        '
        Me.Label98.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label98.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label98.Location = New System.Drawing.Point(627, 15)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(83, 27)
        Me.Label98.TabIndex = 893
        Me.Label98.Text = "CVD risk"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(309, 106)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 17)
        Me.Label94.TabIndex = 891
        Me.Label94.Text = "(BMI = 23.0)"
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
        Me.Panel2.Size = New System.Drawing.Size(244, 30)
        Me.Panel2.TabIndex = 890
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
        'cmdVitalSign
        '
        Me.cmdVitalSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVitalSign.Image = My.Resources.Resources.a_vitalsign
        Me.cmdVitalSign.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVitalSign.Location = New System.Drawing.Point(865, 53)
        Me.cmdVitalSign.Name = "cmdVitalSign"
        Me.cmdVitalSign.Size = New System.Drawing.Size(133, 35)
        Me.cmdVitalSign.TabIndex = 889
        Me.cmdVitalSign.Text = "ประวัติ Vital Signs"
        Me.cmdVitalSign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVitalSign.UseVisualStyleBackColor = True
        '
        'editAccident
        '
        Me.editAccident.Image = My.Resources.Resources.a_edit4
        Me.editAccident.Location = New System.Drawing.Point(426, 14)
        Me.editAccident.Name = "editAccident"
        Me.editAccident.Size = New System.Drawing.Size(33, 27)
        Me.editAccident.TabIndex = 740
        Me.editAccident.UseVisualStyleBackColor = True
        '
        'editRefer
        '
        Me.editRefer.Image = My.Resources.Resources.a_edit4
        Me.editRefer.Location = New System.Drawing.Point(219, 14)
        Me.editRefer.Name = "editRefer"
        Me.editRefer.Size = New System.Drawing.Size(33, 27)
        Me.editRefer.TabIndex = 739
        Me.editRefer.UseVisualStyleBackColor = True
        '
        'chkREFERIN
        '
        Me.chkREFERIN.AutoSize = True
        Me.chkREFERIN.Location = New System.Drawing.Point(85, 21)
        Me.chkREFERIN.Name = "chkREFERIN"
        Me.chkREFERIN.Size = New System.Drawing.Size(130, 21)
        Me.chkREFERIN.TabIndex = 738
        Me.chkREFERIN.Text = "รับจากการส่งต่อ (F9)"
        Me.chkREFERIN.UseVisualStyleBackColor = True
        '
        'chkACCIDENT
        '
        Me.chkACCIDENT.AutoSize = True
        Me.chkACCIDENT.Location = New System.Drawing.Point(277, 21)
        Me.chkACCIDENT.Name = "chkACCIDENT"
        Me.chkACCIDENT.Size = New System.Drawing.Size(144, 21)
        Me.chkACCIDENT.TabIndex = 737
        Me.chkACCIDENT.Text = "เป็นผู้ป่วยอุบัติเหตุ (F10)"
        Me.chkACCIDENT.UseVisualStyleBackColor = True
        '
        'cboTYPEIN
        '
        Me.cboTYPEIN.FormattingEnabled = True
        Me.cboTYPEIN.Location = New System.Drawing.Point(187, 134)
        Me.cboTYPEIN.Name = "cboTYPEIN"
        Me.cboTYPEIN.Size = New System.Drawing.Size(358, 25)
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
        Me.txtWAIST_CM.Location = New System.Drawing.Point(464, 101)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 732
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(234, 101)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 731
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(85, 101)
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
        Me.txtDBP.Location = New System.Drawing.Point(280, 73)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP.TabIndex = 727
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.Location = New System.Drawing.Point(234, 73)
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
        Me.Label17.Location = New System.Drawing.Point(399, 106)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 17)
        Me.Label17.TabIndex = 721
        Me.Label17.Text = "เส้นรอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(280, 106)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 720
        Me.Label26.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(188, 106)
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
        Me.Label24.Location = New System.Drawing.Point(39, 106)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 717
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(711, 76)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 17)
        Me.Label21.TabIndex = 716
        Me.Label21.Text = "ครั้ง/นาที"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(615, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 17)
        Me.Label22.TabIndex = 715
        Me.Label22.Text = "หายใจ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(508, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 17)
        Me.Label19.TabIndex = 714
        Me.Label19.Text = "ครั้ง/นาที"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(427, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 17)
        Me.Label20.TabIndex = 713
        Me.Label20.Text = "ชีพจร"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(272, 76)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 712
        Me.Label18.Text = "/"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(326, 76)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 711
        Me.Label31.Text = "mmHg"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(156, 76)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 17)
        Me.Label34.TabIndex = 710
        Me.Label34.Text = "ความดันเลือด"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(131, 76)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(16, 17)
        Me.Label35.TabIndex = 709
        Me.Label35.Text = "C"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(35, 76)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 17)
        Me.Label36.TabIndex = 708
        Me.Label36.Text = "อุณหภูมิ"
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(85, 45)
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(711, 25)
        Me.txtCHIEFCOMP.TabIndex = 666
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 666
        Me.Label13.Text = "อาการสำคัญ"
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
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(12, 259)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1034, 422)
        ' Mono's TabControl sizes its pages to itself when its font is set: the font follows its size.
        Me.TabControl1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.TabIndex = 794
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "a_search_person.png")
        Me.ImageList1.Images.SetKeyName(1, "a_opd2.png")
        Me.ImageList1.Images.SetKeyName(2, "a_cissor.png")
        Me.ImageList1.Images.SetKeyName(3, "a_drug1.png")
        Me.ImageList1.Images.SetKeyName(4, "a_lab5.png")
        Me.ImageList1.Images.SetKeyName(5, "a_money3.png")
        Me.ImageList1.Images.SetKeyName(6, "a_check.png")
        '
        'ListView99
        '
        Me.ListView99.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView99.FullRowSelect = True
        Me.ListView99.Location = New System.Drawing.Point(378, 170)
        Me.ListView99.Name = "ListView99"
        Me.ListView99.Size = New System.Drawing.Size(589, 194)
        Me.ListView99.TabIndex = 1037
        Me.ListView99.UseCompatibleStateImageBehavior = False
        '
        'Button17
        '
        Me.Button17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Image = My.Resources.Resources.a_news21
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(1052, 172)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(133, 38)
        Me.Button17.TabIndex = 956
        Me.Button17.Text = " เรียกเข้ารับบริการ"
        Me.Button17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.a_find
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(1052, 132)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 38)
        Me.Button1.TabIndex = 802
        Me.Button1.Text = "   ข้อมูลบริการ"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdService
        '
        Me.cmdService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdService.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdService.Image = My.Resources.Resources.a_opd2
        Me.cmdService.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdService.Location = New System.Drawing.Point(1052, 12)
        Me.cmdService.Name = "cmdService"
        Me.cmdService.Size = New System.Drawing.Size(133, 38)
        Me.cmdService.TabIndex = 692
        Me.cmdService.Text = "   รับบริการ (F1)"
        Me.cmdService.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdService.UseVisualStyleBackColor = True
        '
        'cmdHxDrugOther
        '
        Me.cmdHxDrugOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHxDrugOther.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHxDrugOther.Image = My.Resources.Resources.a_mydata3
        Me.cmdHxDrugOther.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHxDrugOther.Location = New System.Drawing.Point(1052, 279)
        Me.cmdHxDrugOther.Name = "cmdHxDrugOther"
        Me.cmdHxDrugOther.Size = New System.Drawing.Size(133, 38)
        Me.cmdHxDrugOther.TabIndex = 955
        Me.cmdHxDrugOther.Text = "ข้อมูลในเครือข่าย"
        Me.cmdHxDrugOther.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHxDrugOther.UseVisualStyleBackColor = True
        '
        'cmdSearchAppoint
        '
        Me.cmdSearchAppoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchAppoint.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearchAppoint.Image = My.Resources.Resources.a_calendar
        Me.cmdSearchAppoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchAppoint.Location = New System.Drawing.Point(1052, 92)
        Me.cmdSearchAppoint.Name = "cmdSearchAppoint"
        Me.cmdSearchAppoint.Size = New System.Drawing.Size(133, 38)
        Me.cmdSearchAppoint.TabIndex = 694
        Me.cmdSearchAppoint.Text = "ค้นหาจากนัดหมาย "
        Me.cmdSearchAppoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearchAppoint.UseVisualStyleBackColor = True
        '
        'cmdServiceQueue
        '
        Me.cmdServiceQueue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdServiceQueue.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServiceQueue.Image = My.Resources.Resources.a_person_dup
        Me.cmdServiceQueue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServiceQueue.Location = New System.Drawing.Point(1052, 52)
        Me.cmdServiceQueue.Name = "cmdServiceQueue"
        Me.cmdServiceQueue.Size = New System.Drawing.Size(133, 38)
        Me.cmdServiceQueue.TabIndex = 693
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
        Me.PictureBox1.Location = New System.Drawing.Point(941, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(105, 117)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 620
        Me.PictureBox1.TabStop = False
        '
        'cmdRxHx
        '
        Me.cmdRxHx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRxHx.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRxHx.Image = My.Resources.Resources.a_drug1
        Me.cmdRxHx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRxHx.Location = New System.Drawing.Point(1052, 360)
        Me.cmdRxHx.Name = "cmdRxHx"
        Me.cmdRxHx.Size = New System.Drawing.Size(133, 38)
        Me.cmdRxHx.TabIndex = 854
        Me.cmdRxHx.Text = "  ประวัติการใช้ยา"
        Me.cmdRxHx.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRxHx.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = My.Resources.Resources.a_opd2
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(1052, 319)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(133, 38)
        Me.Button3.TabIndex = 786
        Me.Button3.Text = " ประวัติการวินิจฉัย"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Tomato
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(328, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 30)
        Me.Button4.TabIndex = 962
        Me.Button4.Text = "DTX ไม่อดอาหาร"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdDtx
        '
        Me.cmdDtx.BackColor = System.Drawing.Color.SeaGreen
        Me.cmdDtx.ForeColor = System.Drawing.Color.White
        Me.cmdDtx.Location = New System.Drawing.Point(212, 15)
        Me.cmdDtx.Name = "cmdDtx"
        Me.cmdDtx.Size = New System.Drawing.Size(110, 30)
        Me.cmdDtx.TabIndex = 961
        Me.cmdDtx.Text = "DTX อดอาหาร"
        Me.cmdDtx.UseVisualStyleBackColor = False
        '
        'cmdLabResult
        '
        Me.cmdLabResult.Image = My.Resources.Resources.a_edit4
        Me.cmdLabResult.Location = New System.Drawing.Point(444, 15)
        Me.cmdLabResult.Name = "cmdLabResult"
        Me.cmdLabResult.Size = New System.Drawing.Size(115, 30)
        Me.cmdLabResult.TabIndex = 960
        Me.cmdLabResult.Text = "ลงผล/ดูผล"
        Me.cmdLabResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLabResult.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = My.Resources.Resources.a_lab1
        Me.Button14.Location = New System.Drawing.Point(565, 15)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(91, 30)
        Me.Button14.TabIndex = 959
        Me.Button14.Text = "ประวัติ Lab"
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button14, "ประวัติการใช้ยา")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(13, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(140, 17)
        Me.Label29.TabIndex = 957
        Me.Label29.Text = "การตรวจทางห้องปฏิบัติการ"
        '
        'frmServiceDoctor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1197, 693)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdService)
        Me.Controls.Add(Me.cmdHxDrugOther)
        Me.Controls.Add(Me.cmdSearchAppoint)
        Me.Controls.Add(Me.cmdServiceQueue)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdRxHx)
        Me.Controls.Add(Me.Button3)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmServiceDoctor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบการบันทึกสำหรับแพทย์ แบบที่ 1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelPingpong.ResumeLayout(False)
        Me.PanelPingpong.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.PanelReferOut.ResumeLayout(False)
        Me.PanelReferOut.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.picPx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PicSdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
