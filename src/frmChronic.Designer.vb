Partial Class frmChronic
    Inherits System.Windows.Forms.Form

    'หมายเหตุ: ระบบไปของ Windows Form ต้องใช้โพรซีเดอร์ต่อไปนี้
    'สามารถแก้ไขได้โดยใช้ Windows Form Designer  
    'ห้ามแก้ไขด้วยตัวตรวจสอบโค้ด
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChronic))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTYPEDISCH = New System.Windows.Forms.MaskedTextBox
        Me.cboTYPEDISCH = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
        Me.txtDATE_DISCH = New System.Windows.Forms.MaskedTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblHOSP_RX = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHOSP_RX = New System.Windows.Forms.MaskedTextBox
        Me.lblHOSP_DX = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.txtHOSP_DX = New System.Windows.Forms.MaskedTextBox
        Me.txtCHRONICDESC = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtCHRONIC = New System.Windows.Forms.TextBox
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.txtDATE_DIAG = New System.Windows.Forms.MaskedTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cboVillage = New System.Windows.Forms.ComboBox
        Me.chkVill = New System.Windows.Forms.CheckBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label22 = New System.Windows.Forms.Label
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblErrorCode = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.cmdADL = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdCvdRisk = New System.Windows.Forms.Button
        Me.cmdLabfu = New System.Windows.Forms.Button
        Me.cmdSpecailpp = New System.Windows.Forms.Button
        Me.cmdComservice = New System.Windows.Forms.Button
        Me.cmdDental = New System.Windows.Forms.Button
        Me.cmdDepression = New System.Windows.Forms.Button
        Me.cmdChronicDeath = New System.Windows.Forms.Button
        Me.cmdCohrnicOther = New System.Windows.Forms.Button
        Me.cmdSearchFromService = New System.Windows.Forms.Button
        Me.cmdChronicRegis = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdProcess = New System.Windows.Forms.Button
        Me.cmdDATE_SERV = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.picPdx = New System.Windows.Forms.PictureBox
        Me.cndDateDisch = New System.Windows.Forms.Button
        Me.cmdHospRx = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmdHospDx = New System.Windows.Forms.Button
        Me.cmdLMP = New System.Windows.Forms.Button
        Me.cmdDataError = New System.Windows.Forms.Button
        Me.cmdSearhFromHome = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdDetail = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtAGE)
        Me.GroupBox2.Controls.Add(Me.txtBIRTH)
        Me.GroupBox2.Controls.Add(Me.txtSex)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtPID)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtName)
        Me.GroupBox2.Controls.Add(Me.txtHN)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtLName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtCID)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(734, 115)
        Me.GroupBox2.TabIndex = 837
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลบุคคล"
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(531, 83)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.Text = "   "
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 83)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSex.Location = New System.Drawing.Point(127, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(498, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(96, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(127, 21)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(314, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(343, 51)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(531, 21)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(477, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(531, 51)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 51)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 25)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(412, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.picPdx)
        Me.GroupBox1.Controls.Add(Me.txtTYPEDISCH)
        Me.GroupBox1.Controls.Add(Me.cboTYPEDISCH)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtDATE_DISCH)
        Me.GroupBox1.Controls.Add(Me.cndDateDisch)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmdHospRx)
        Me.GroupBox1.Controls.Add(Me.lblHOSP_RX)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtHOSP_RX)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.lblHOSP_DX)
        Me.GroupBox1.Controls.Add(Me.cmdHospDx)
        Me.GroupBox1.Controls.Add(Me.Label86)
        Me.GroupBox1.Controls.Add(Me.txtHOSP_DX)
        Me.GroupBox1.Controls.Add(Me.txtCHRONICDESC)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtCHRONIC)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.txtDATE_DIAG)
        Me.GroupBox1.Controls.Add(Me.cmdLMP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 131)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(860, 204)
        Me.GroupBox1.TabIndex = 843
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลโรคเรื้อรัง"
        '
        'txtTYPEDISCH
        '
        Me.txtTYPEDISCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEDISCH.HidePromptOnLeave = True
        Me.txtTYPEDISCH.Location = New System.Drawing.Point(233, 164)
        Me.txtTYPEDISCH.Mask = "00"
        Me.txtTYPEDISCH.Name = "txtTYPEDISCH"
        Me.txtTYPEDISCH.Size = New System.Drawing.Size(55, 25)
        Me.txtTYPEDISCH.TabIndex = 6
        Me.txtTYPEDISCH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEDISCH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEDISCH
        '
        Me.cboTYPEDISCH.FormattingEnabled = True
        Me.cboTYPEDISCH.Location = New System.Drawing.Point(294, 164)
        Me.cboTYPEDISCH.Name = "cboTYPEDISCH"
        Me.cboTYPEDISCH.Size = New System.Drawing.Size(353, 25)
        Me.cboTYPEDISCH.TabIndex = 888
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(63, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(164, 17)
        Me.Label33.TabIndex = 887
        Me.Label33.Text = "สาเหตุการจำหน่าย/สถานะล่าสุด"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(329, 137)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker3.TabIndex = 886
        Me.DateTimePicker3.Visible = False
        '
        'txtDATE_DISCH
        '
        Me.txtDATE_DISCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DISCH.Location = New System.Drawing.Point(233, 137)
        Me.txtDATE_DISCH.Mask = "00/00/0000"
        Me.txtDATE_DISCH.Name = "txtDATE_DISCH"
        Me.txtDATE_DISCH.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DISCH.TabIndex = 5
        Me.txtDATE_DISCH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DISCH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_DISCH.ValidatingType = GetType(Date)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(155, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 17)
        Me.Label8.TabIndex = 883
        Me.Label8.Text = "วันที่จำหน่าย"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHOSP_RX
        '
        Me.lblHOSP_RX.BackColor = System.Drawing.SystemColors.Window
        Me.lblHOSP_RX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHOSP_RX.Location = New System.Drawing.Point(294, 110)
        Me.lblHOSP_RX.Name = "lblHOSP_RX"
        Me.lblHOSP_RX.Size = New System.Drawing.Size(363, 24)
        Me.lblHOSP_RX.TabIndex = 881
        Me.lblHOSP_RX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(66, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(161, 17)
        Me.Label7.TabIndex = 880
        Me.Label7.Text = "สถานพยาบาลที่รับบริการประจำ"
        '
        'txtHOSP_RX
        '
        Me.txtHOSP_RX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOSP_RX.HidePromptOnLeave = True
        Me.txtHOSP_RX.Location = New System.Drawing.Point(233, 110)
        Me.txtHOSP_RX.Mask = "00000"
        Me.txtHOSP_RX.Name = "txtHOSP_RX"
        Me.txtHOSP_RX.Size = New System.Drawing.Size(55, 25)
        Me.txtHOSP_RX.TabIndex = 4
        Me.txtHOSP_RX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHOSP_RX.ValidatingType = GetType(Integer)
        '
        'lblHOSP_DX
        '
        Me.lblHOSP_DX.BackColor = System.Drawing.SystemColors.Window
        Me.lblHOSP_DX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHOSP_DX.Location = New System.Drawing.Point(294, 82)
        Me.lblHOSP_DX.Name = "lblHOSP_DX"
        Me.lblHOSP_DX.Size = New System.Drawing.Size(363, 24)
        Me.lblHOSP_DX.TabIndex = 877
        Me.lblHOSP_DX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(68, 85)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(159, 17)
        Me.Label86.TabIndex = 876
        Me.Label86.Text = "สถานพยาบาลที่วินิจฉัยครั้งแรก"
        '
        'txtHOSP_DX
        '
        Me.txtHOSP_DX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOSP_DX.HidePromptOnLeave = True
        Me.txtHOSP_DX.Location = New System.Drawing.Point(233, 82)
        Me.txtHOSP_DX.Mask = "00000"
        Me.txtHOSP_DX.Name = "txtHOSP_DX"
        Me.txtHOSP_DX.Size = New System.Drawing.Size(55, 25)
        Me.txtHOSP_DX.TabIndex = 3
        Me.txtHOSP_DX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHOSP_DX.ValidatingType = GetType(Integer)
        '
        'txtCHRONICDESC
        '
        Me.txtCHRONICDESC.Location = New System.Drawing.Point(294, 53)
        Me.txtCHRONICDESC.Name = "txtCHRONICDESC"
        Me.txtCHRONICDESC.Size = New System.Drawing.Size(493, 25)
        Me.txtCHRONICDESC.TabIndex = 874
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(119, 56)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 17)
        Me.Label28.TabIndex = 872
        Me.Label28.Text = "รหัสวินิจฉัยโรคเรื้อรัง"
        '
        'txtCHRONIC
        '
        Me.txtCHRONIC.Location = New System.Drawing.Point(232, 53)
        Me.txtCHRONIC.Name = "txtCHRONIC"
        Me.txtCHRONIC.Size = New System.Drawing.Size(56, 25)
        Me.txtCHRONIC.TabIndex = 2
        Me.txtCHRONIC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(327, 23)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker2.TabIndex = 871
        '
        'txtDATE_DIAG
        '
        Me.txtDATE_DIAG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DIAG.Location = New System.Drawing.Point(231, 23)
        Me.txtDATE_DIAG.Mask = "00/00/0000"
        Me.txtDATE_DIAG.Name = "txtDATE_DIAG"
        Me.txtDATE_DIAG.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DIAG.TabIndex = 1
        Me.txtDATE_DIAG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DIAG.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_DIAG.ValidatingType = GetType(Date)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(118, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 17)
        Me.Label2.TabIndex = 868
        Me.Label2.Text = "วันที่ตรวจพบครั้งแรก"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmdProcess)
        Me.GroupBox3.Controls.Add(Me.cboVillage)
        Me.GroupBox3.Controls.Add(Me.chkVill)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.cmdDATE_SERV)
        Me.GroupBox3.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(890, 613)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(142, 218)
        Me.GroupBox3.TabIndex = 867
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "เงื่อนไข"
        Me.GroupBox3.Visible = False
        '
        'cboVillage
        '
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(10, 134)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(121, 25)
        Me.cboVillage.TabIndex = 855
        '
        'chkVill
        '
        Me.chkVill.AutoSize = True
        Me.chkVill.Location = New System.Drawing.Point(10, 109)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 854
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(10, 45)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(103, 21)
        Me.RadioButton2.TabIndex = 853
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "บันทึกคั้งแต่วันที่"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(10, 21)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(61, 21)
        Me.RadioButton1.TabIndex = 852
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ทั้งหมด"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(112, 78)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker1.TabIndex = 842
        Me.DateTimePicker1.Visible = False
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(10, 78)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(96, 25)
        Me.txtDATE_SERV.TabIndex = 840
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(493, 616)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(113, 17)
        Me.Label23.TabIndex = 865
        Me.Label23.Text = "คนนอกเขตรับผิดชอบ"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.LightPink
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel5.Location = New System.Drawing.Point(468, 615)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(19, 19)
        Me.Panel5.TabIndex = 864
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(734, 616)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(135, 17)
        Me.Label21.TabIndex = 861
        Me.Label21.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Orange
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(712, 615)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(19, 19)
        Me.Panel3.TabIndex = 860
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 613)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 17)
        Me.Label17.TabIndex = 854
        Me.Label17.Text = "จำนวน"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 360)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(113, 17)
        Me.Label16.TabIndex = 855
        Me.Label16.Text = "รายชื่อผู้ป่วยโรคเรื้อรัง"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(9, 379)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(863, 229)
        Me.ListView1.TabIndex = 852
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.Yellow
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.Location = New System.Drawing.Point(616, 615)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(19, 19)
        Me.Panel4.TabIndex = 862
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(638, 616)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 17)
        Me.Label22.TabIndex = 863
        Me.Label22.Text = "จำหน่ายแล้ว"
        '
        'ListView5
        '
        Me.ListView5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(244, 210)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(555, 222)
        Me.ListView5.TabIndex = 889
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(14, 338)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 890
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 641)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1044, 35)
        Me.Panel1.TabIndex = 1006
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(97, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.Label4.TabIndex = 1000
        Me.Label4.Text = "จนท. รับผิดชอบ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(601, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 17)
        Me.Label9.TabIndex = 1002
        Me.Label9.Text = "จนท. รับผิดชอบ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(524, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 999
        Me.Label13.Text = "อสค. ที่ดูแล :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 17)
        Me.Label14.TabIndex = 891
        Me.Label14.Text = "จนท. รับผิดชอบ : "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Location = New System.Drawing.Point(343, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 17)
        Me.Label15.TabIndex = 1001
        Me.Label15.Text = "จนท. รับผิดชอบ"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(273, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 17)
        Me.Label18.TabIndex = 998
        Me.Label18.Text = "อสม. ที่ดูแล : "
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button4.Image = My.Resources.Resources.a_kidney2
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(879, 540)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(158, 32)
        Me.Button4.TabIndex = 1007
        Me.Button4.Text = "    STAR Project"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button3.Image = My.Resources.Resources.a_vitalsign
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(879, 435)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(158, 32)
        Me.Button3.TabIndex = 1005
        Me.Button3.Text = "     CHRONICFU"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdADL
        '
        Me.cmdADL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdADL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdADL.Image = My.Resources.Resources.a_walk
        Me.cmdADL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdADL.Location = New System.Drawing.Point(879, 400)
        Me.cmdADL.Name = "cmdADL"
        Me.cmdADL.Size = New System.Drawing.Size(158, 32)
        Me.cmdADL.TabIndex = 1004
        Me.cmdADL.Text = "      ประเมิน ADL"
        Me.cmdADL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdADL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdADL.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_drink
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(879, 365)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(158, 32)
        Me.Button1.TabIndex = 1003
        Me.Button1.Text = "   คัดกรองแอลกอฮอร์"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdCvdRisk
        '
        Me.cmdCvdRisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCvdRisk.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdCvdRisk.Image = My.Resources.Resources.a_cvd
        Me.cmdCvdRisk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCvdRisk.Location = New System.Drawing.Point(879, 505)
        Me.cmdCvdRisk.Name = "cmdCvdRisk"
        Me.cmdCvdRisk.Size = New System.Drawing.Size(158, 32)
        Me.cmdCvdRisk.TabIndex = 1002
        Me.cmdCvdRisk.Text = "      CVD Risk"
        Me.cmdCvdRisk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCvdRisk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCvdRisk.UseVisualStyleBackColor = True
        '
        'cmdLabfu
        '
        Me.cmdLabfu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabfu.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdLabfu.Image = My.Resources.Resources.a_lab1
        Me.cmdLabfu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLabfu.Location = New System.Drawing.Point(879, 470)
        Me.cmdLabfu.Name = "cmdLabfu"
        Me.cmdLabfu.Size = New System.Drawing.Size(158, 32)
        Me.cmdLabfu.TabIndex = 1001
        Me.cmdLabfu.Text = "        LABFU"
        Me.cmdLabfu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLabfu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLabfu.UseVisualStyleBackColor = True
        '
        'cmdSpecailpp
        '
        Me.cmdSpecailpp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSpecailpp.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSpecailpp.Image = My.Resources.Resources.a_smoking
        Me.cmdSpecailpp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSpecailpp.Location = New System.Drawing.Point(879, 330)
        Me.cmdSpecailpp.Name = "cmdSpecailpp"
        Me.cmdSpecailpp.Size = New System.Drawing.Size(158, 32)
        Me.cmdSpecailpp.TabIndex = 1000
        Me.cmdSpecailpp.Text = "     คัดกรองบุหรี่"
        Me.cmdSpecailpp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSpecailpp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSpecailpp.UseVisualStyleBackColor = True
        '
        'cmdComservice
        '
        Me.cmdComservice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdComservice.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdComservice.Image = My.Resources.Resources.a_health_case
        Me.cmdComservice.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComservice.Location = New System.Drawing.Point(879, 295)
        Me.cmdComservice.Name = "cmdComservice"
        Me.cmdComservice.Size = New System.Drawing.Size(158, 32)
        Me.cmdComservice.TabIndex = 999
        Me.cmdComservice.Text = "       เยี่ยมบ้าน"
        Me.cmdComservice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComservice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComservice.UseVisualStyleBackColor = True
        '
        'cmdDental
        '
        Me.cmdDental.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDental.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDental.Image = My.Resources.Resources.a_tooth
        Me.cmdDental.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDental.Location = New System.Drawing.Point(879, 260)
        Me.cmdDental.Name = "cmdDental"
        Me.cmdDental.Size = New System.Drawing.Size(158, 32)
        Me.cmdDental.TabIndex = 998
        Me.cmdDental.Text = "   ตรวจสุขภาพฟัน"
        Me.cmdDental.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDental.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDental.UseVisualStyleBackColor = True
        '
        'cmdDepression
        '
        Me.cmdDepression.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDepression.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDepression.Image = My.Resources.Resources.a_mental
        Me.cmdDepression.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDepression.Location = New System.Drawing.Point(879, 225)
        Me.cmdDepression.Name = "cmdDepression"
        Me.cmdDepression.Size = New System.Drawing.Size(158, 32)
        Me.cmdDepression.TabIndex = 997
        Me.cmdDepression.Text = "    คัดกรองซึมเศร้า"
        Me.cmdDepression.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDepression.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDepression.UseVisualStyleBackColor = True
        '
        'cmdChronicDeath
        '
        Me.cmdChronicDeath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChronicDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdChronicDeath.Image = My.Resources.Resources.a_death
        Me.cmdChronicDeath.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChronicDeath.Location = New System.Drawing.Point(879, 190)
        Me.cmdChronicDeath.Name = "cmdChronicDeath"
        Me.cmdChronicDeath.Size = New System.Drawing.Size(158, 32)
        Me.cmdChronicDeath.TabIndex = 898
        Me.cmdChronicDeath.Text = "เสียชีวิตแล้วยังไม่จำหน่าย"
        Me.cmdChronicDeath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdChronicDeath.UseVisualStyleBackColor = True
        '
        'cmdCohrnicOther
        '
        Me.cmdCohrnicOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCohrnicOther.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdCohrnicOther.Image = My.Resources.Resources.a_mydata3
        Me.cmdCohrnicOther.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCohrnicOther.Location = New System.Drawing.Point(879, 155)
        Me.cmdCohrnicOther.Name = "cmdCohrnicOther"
        Me.cmdCohrnicOther.Size = New System.Drawing.Size(158, 32)
        Me.cmdCohrnicOther.TabIndex = 897
        Me.cmdCohrnicOther.Text = "ข้อมูลการรับบริการที่อื่น"
        Me.cmdCohrnicOther.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCohrnicOther.UseVisualStyleBackColor = True
        '
        'cmdSearchFromService
        '
        Me.cmdSearchFromService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchFromService.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearchFromService.Image = My.Resources.Resources.a_opd2
        Me.cmdSearchFromService.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchFromService.Location = New System.Drawing.Point(879, 120)
        Me.cmdSearchFromService.Name = "cmdSearchFromService"
        Me.cmdSearchFromService.Size = New System.Drawing.Size(158, 32)
        Me.cmdSearchFromService.TabIndex = 896
        Me.cmdSearchFromService.Text = "ข้อมูลจากการรับบริการ"
        Me.cmdSearchFromService.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearchFromService.UseVisualStyleBackColor = True
        '
        'cmdChronicRegis
        '
        Me.cmdChronicRegis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChronicRegis.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdChronicRegis.Image = My.Resources.Resources.a_list
        Me.cmdChronicRegis.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChronicRegis.Location = New System.Drawing.Point(879, 85)
        Me.cmdChronicRegis.Name = "cmdChronicRegis"
        Me.cmdChronicRegis.Size = New System.Drawing.Size(158, 32)
        Me.cmdChronicRegis.TabIndex = 895
        Me.cmdChronicRegis.Text = "    ทะเบียนโรคเรื้อรัง"
        Me.cmdChronicRegis.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdChronicRegis.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(785, 340)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 857
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Image = My.Resources.Resources.a_process
        Me.cmdProcess.Location = New System.Drawing.Point(5, 165)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(131, 38)
        Me.cmdProcess.TabIndex = 856
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDATE_SERV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_SERV.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(85, 8)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_SERV.TabIndex = 841
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        Me.cmdDATE_SERV.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(738, 340)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 853
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(831, 340)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 856
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'picPdx
        '
        Me.picPdx.Image = My.Resources.Resources.a_error2
        Me.picPdx.Location = New System.Drawing.Point(793, 53)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 890
        Me.picPdx.TabStop = False
        '
        'cndDateDisch
        '
        Me.cndDateDisch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cndDateDisch.Image = My.Resources.Resources.c_calenda
        Me.cndDateDisch.Location = New System.Drawing.Point(516, 136)
        Me.cndDateDisch.Name = "cndDateDisch"
        Me.cndDateDisch.Size = New System.Drawing.Size(30, 23)
        Me.cndDateDisch.TabIndex = 885
        Me.cndDateDisch.UseVisualStyleBackColor = True
        Me.cndDateDisch.Visible = False
        '
        'cmdHospRx
        '
        Me.cmdHospRx.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospRx.Image = My.Resources.Resources.a_search
        Me.cmdHospRx.Location = New System.Drawing.Point(663, 110)
        Me.cmdHospRx.Name = "cmdHospRx"
        Me.cmdHospRx.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospRx.TabIndex = 882
        Me.cmdHospRx.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button2.Image = My.Resources.Resources.a_print
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(576, 15)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(158, 32)
        Me.Button2.TabIndex = 892
        Me.Button2.Text = "          พิมพ์"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'cmdHospDx
        '
        Me.cmdHospDx.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDx.Image = My.Resources.Resources.a_search
        Me.cmdHospDx.Location = New System.Drawing.Point(663, 80)
        Me.cmdHospDx.Name = "cmdHospDx"
        Me.cmdHospDx.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDx.TabIndex = 878
        Me.cmdHospDx.UseVisualStyleBackColor = True
        '
        'cmdLMP
        '
        Me.cmdLMP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLMP.Image = My.Resources.Resources.c_calenda
        Me.cmdLMP.Location = New System.Drawing.Point(516, 26)
        Me.cmdLMP.Name = "cmdLMP"
        Me.cmdLMP.Size = New System.Drawing.Size(30, 23)
        Me.cmdLMP.TabIndex = 870
        Me.cmdLMP.UseVisualStyleBackColor = True
        Me.cmdLMP.Visible = False
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(879, 575)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(158, 32)
        Me.cmdDataError.TabIndex = 842
        Me.cmdDataError.Text = "       ข้อมูล Error"
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(879, 50)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(158, 32)
        Me.cmdSearhFromHome.TabIndex = 839
        Me.cmdSearhFromHome.Text = "     ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(763, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 841
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.woman
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(763, 14)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 840
        Me.PictureBox2.TabStop = False
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(879, 15)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(158, 32)
        Me.cmdDetail.TabIndex = 838
        Me.cmdDetail.Text = "    รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'frmChronic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1044, 676)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdADL)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdCvdRisk)
        Me.Controls.Add(Me.cmdLabfu)
        Me.Controls.Add(Me.cmdSpecailpp)
        Me.Controls.Add(Me.cmdComservice)
        Me.Controls.Add(Me.cmdDental)
        Me.Controls.Add(Me.cmdDepression)
        Me.Controls.Add(Me.cmdChronicDeath)
        Me.Controls.Add(Me.cmdCohrnicOther)
        Me.Controls.Add(Me.cmdSearchFromService)
        Me.Controls.Add(Me.cmdChronicRegis)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.ListView5)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdDataError)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmChronic"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลโรคเรื้อรัง"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
