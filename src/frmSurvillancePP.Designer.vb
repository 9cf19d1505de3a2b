Partial Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    'NOTE: ขั้นตอนต่อไปนี้จำเป็นสำหรับ Windows Form Designer
    'ต้องใช้ในการปรับปรุง
    'อาจจะปรับปรุงด้วย Windows Form Designer  
    'ห้ามปรับปรุงด้วยการใช้โปรแกรมแก้ไขโค้ด
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSurvillancePP))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง = New System.Windows.Forms.GroupBox()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.cmdDrugDel = New System.Windows.Forms.Button()
        Me.chkAddeess2 = New System.Windows.Forms.CheckBox()
        Me.chkAddeess1 = New System.Windows.Forms.CheckBox()
        Me.txtPDxDesc = New System.Windows.Forms.TextBox()
        Me.picPdx = New System.Windows.Forms.PictureBox()
        Me.txtPDX = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDATE_SAVE = New System.Windows.Forms.Label()
        Me.txtPTSTATUS = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optPTSTATUS9 = New System.Windows.Forms.RadioButton()
        Me.optPTSTATUS2 = New System.Windows.Forms.RadioButton()
        Me.optPTSTATUS1 = New System.Windows.Forms.RadioButton()
        Me.optPTSTATUS3 = New System.Windows.Forms.RadioButton()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.cboCHANGWAT = New System.Windows.Forms.ComboBox()
        Me.txtCHANGWAT = New System.Windows.Forms.MaskedTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboAMPHUR = New System.Windows.Forms.ComboBox()
        Me.txtAMPUR = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboTAMBON = New System.Windows.Forms.ComboBox()
        Me.txtTAMBON = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtVILLAGE = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSYNDROME_DESC = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSYNDROME = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblCODE506 = New System.Windows.Forms.Label()
        Me.txtCOMPLICATION = New System.Windows.Forms.MaskedTextBox()
        Me.cboCOMPLICATION = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblORGANISM = New System.Windows.Forms.Label()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtORGANISM = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_DEATH = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDATE_DEATH = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtLONGITUDE = New System.Windows.Forms.MaskedTextBox()
        Me.txtLATITUDE = New System.Windows.Forms.MaskedTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtHOUSE = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkHome = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtILLDATE = New System.Windows.Forms.MaskedTextBox()
        Me.cmdILLDATE = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.chkDateToday = New System.Windows.Forms.CheckBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.SuspendLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.GroupBox1.Size = New System.Drawing.Size(715, 115)
        Me.GroupBox1.TabIndex = 753
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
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
        Me.Label1.Location = New System.Drawing.Point(498, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(96, 86)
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
        Me.Label10.Location = New System.Drawing.Point(22, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 25)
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
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(865, 55)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(123, 36)
        Me.cmdSearhFromHome.TabIndex = 689
        Me.cmdSearhFromHome.Text = "  ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(865, 15)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 36)
        Me.cmdDetail.TabIndex = 530
        Me.cmdDetail.Text = " รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(748, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 755
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.woman
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(748, 13)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 754
        Me.PictureBox2.TabStop = False
        '
        'บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง
        '
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.ListView5)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cmdDrugAdd)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cmdDrugDel)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.chkAddeess2)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.chkAddeess1)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtPDxDesc)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.picPdx)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtPDX)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label7)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.lblDATE_SAVE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtPTSTATUS)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label2)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Panel3)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cmdMap)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cboCHANGWAT)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtCHANGWAT)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label15)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cboAMPHUR)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtAMPUR)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label14)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cboTAMBON)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtTAMBON)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label13)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtVILLAGE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label4)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.lblSYNDROME_DESC)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label8)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.lblSYNDROME)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label9)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.lblCODE506)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtCOMPLICATION)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cboCOMPLICATION)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label39)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.lblORGANISM)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cmdHospDeath)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label86)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtORGANISM)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.DateTimePicker2)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtDATE_DEATH)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cmdDATE_DEATH)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label16)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtLONGITUDE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtLATITUDE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label19)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label18)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label17)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtHOUSE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label20)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.chkHome)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label21)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.DateTimePicker1)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtILLDATE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cmdILLDATE)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label22)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label82)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.chkDateToday)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.txtPROVIDER)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.cboPROVIDER)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Controls.Add(Me.Label23)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Location = New System.Drawing.Point(12, 133)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Name = "บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง"
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Size = New System.Drawing.Size(839, 332)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.TabIndex = 756
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.TabStop = False
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.Text = "ข้อมูลโรคที่ต้องเฝ้าระวัง"
        '
        'ListView5
        '
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(130, 42)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(555, 247)
        Me.ListView5.TabIndex = 942
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(762, 45)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugAdd.TabIndex = 993
        Me.ToolTip1.SetToolTip(Me.cmdDrugAdd, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'cmdDrugDel
        '
        Me.cmdDrugDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugDel.Image = My.Resources.Resources.a_minus
        Me.cmdDrugDel.Location = New System.Drawing.Point(800, 45)
        Me.cmdDrugDel.Name = "cmdDrugDel"
        Me.cmdDrugDel.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugDel.TabIndex = 992
        Me.ToolTip1.SetToolTip(Me.cmdDrugDel, "ใช้ลบข้อมูล")
        Me.cmdDrugDel.UseVisualStyleBackColor = True
        '
        'chkAddeess2
        '
        Me.chkAddeess2.AutoSize = True
        Me.chkAddeess2.Location = New System.Drawing.Point(429, 110)
        Me.chkAddeess2.Name = "chkAddeess2"
        Me.chkAddeess2.Size = New System.Drawing.Size(127, 21)
        Me.chkAddeess2.TabIndex = 950
        Me.chkAddeess2.Text = "ที่อยู่ตามทะเบียนบ้าน"
        Me.chkAddeess2.UseVisualStyleBackColor = True
        '
        'chkAddeess1
        '
        Me.chkAddeess1.AutoSize = True
        Me.chkAddeess1.Location = New System.Drawing.Point(328, 110)
        Me.chkAddeess1.Name = "chkAddeess1"
        Me.chkAddeess1.Size = New System.Drawing.Size(95, 21)
        Me.chkAddeess1.TabIndex = 949
        Me.chkAddeess1.Text = "ที่อยู่ที่ติดต่อได้"
        Me.chkAddeess1.UseVisualStyleBackColor = True
        '
        'txtPDxDesc
        '
        Me.txtPDxDesc.Location = New System.Drawing.Point(199, 17)
        Me.txtPDxDesc.Name = "txtPDxDesc"
        Me.txtPDxDesc.Size = New System.Drawing.Size(471, 25)
        Me.txtPDxDesc.TabIndex = 947
        '
        'picPdx
        '
        Me.picPdx.Image = My.Resources.Resources.a_error2
        Me.picPdx.Location = New System.Drawing.Point(677, 17)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 948
        Me.picPdx.TabStop = False
        '
        'txtPDX
        '
        Me.txtPDX.Location = New System.Drawing.Point(129, 17)
        Me.txtPDX.Name = "txtPDX"
        Me.txtPDX.Size = New System.Drawing.Size(64, 25)
        Me.txtPDX.TabIndex = 945
        Me.txtPDX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(50, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 17)
        Me.Label7.TabIndex = 939
        Me.Label7.Text = "วันที่รับบริการ"
        '
        'lblDATE_SAVE
        '
        Me.lblDATE_SAVE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDATE_SAVE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDATE_SAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDATE_SAVE.Location = New System.Drawing.Point(129, 83)
        Me.lblDATE_SAVE.Name = "lblDATE_SAVE"
        Me.lblDATE_SAVE.Size = New System.Drawing.Size(119, 24)
        Me.lblDATE_SAVE.TabIndex = 938
        Me.lblDATE_SAVE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPTSTATUS
        '
        Me.txtPTSTATUS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPTSTATUS.HidePromptOnLeave = True
        Me.txtPTSTATUS.Location = New System.Drawing.Point(129, 189)
        Me.txtPTSTATUS.Mask = "0"
        Me.txtPTSTATUS.Name = "txtPTSTATUS"
        Me.txtPTSTATUS.Size = New System.Drawing.Size(29, 25)
        Me.txtPTSTATUS.TabIndex = 894
        Me.txtPTSTATUS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPTSTATUS.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 17)
        Me.Label2.TabIndex = 933
        Me.Label2.Text = "สภาพผู้ป่วย"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optPTSTATUS9)
        Me.Panel3.Controls.Add(Me.optPTSTATUS2)
        Me.Panel3.Controls.Add(Me.optPTSTATUS1)
        Me.Panel3.Controls.Add(Me.optPTSTATUS3)
        Me.Panel3.Location = New System.Drawing.Point(166, 189)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(373, 22)
        Me.Panel3.TabIndex = 934
        '
        'optPTSTATUS9
        '
        Me.optPTSTATUS9.AutoSize = True
        Me.optPTSTATUS9.Location = New System.Drawing.Point(271, 3)
        Me.optPTSTATUS9.Name = "optPTSTATUS9"
        Me.optPTSTATUS9.Size = New System.Drawing.Size(89, 21)
        Me.optPTSTATUS9.TabIndex = 713
        Me.optPTSTATUS9.TabStop = True
        Me.optPTSTATUS9.Text = "9 = ไม่ทราบ"
        Me.optPTSTATUS9.UseVisualStyleBackColor = True
        '
        'optPTSTATUS2
        '
        Me.optPTSTATUS2.AutoSize = True
        Me.optPTSTATUS2.Location = New System.Drawing.Point(75, 2)
        Me.optPTSTATUS2.Name = "optPTSTATUS2"
        Me.optPTSTATUS2.Size = New System.Drawing.Size(70, 21)
        Me.optPTSTATUS2.TabIndex = 710
        Me.optPTSTATUS2.TabStop = True
        Me.optPTSTATUS2.Text = "2 = ตาย"
        Me.optPTSTATUS2.UseVisualStyleBackColor = True
        '
        'optPTSTATUS1
        '
        Me.optPTSTATUS1.AutoSize = True
        Me.optPTSTATUS1.Location = New System.Drawing.Point(3, 2)
        Me.optPTSTATUS1.Name = "optPTSTATUS1"
        Me.optPTSTATUS1.Size = New System.Drawing.Size(71, 21)
        Me.optPTSTATUS1.TabIndex = 709
        Me.optPTSTATUS1.TabStop = True
        Me.optPTSTATUS1.Text = "1 = หาย"
        Me.optPTSTATUS1.UseVisualStyleBackColor = True
        '
        'optPTSTATUS3
        '
        Me.optPTSTATUS3.AutoSize = True
        Me.optPTSTATUS3.Location = New System.Drawing.Point(162, 2)
        Me.optPTSTATUS3.Name = "optPTSTATUS3"
        Me.optPTSTATUS3.Size = New System.Drawing.Size(103, 21)
        Me.optPTSTATUS3.TabIndex = 711
        Me.optPTSTATUS3.TabStop = True
        Me.optPTSTATUS3.Text = "3 = ยังรักษาอยู่"
        Me.optPTSTATUS3.UseVisualStyleBackColor = True
        '
        'cmdMap
        '
        Me.cmdMap.Image = My.Resources.Resources.a_location
        Me.cmdMap.Location = New System.Drawing.Point(743, 164)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(43, 25)
        Me.cmdMap.TabIndex = 931
        Me.cmdMap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'cboCHANGWAT
        '
        Me.cboCHANGWAT.FormattingEnabled = True
        Me.cboCHANGWAT.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboCHANGWAT.Location = New System.Drawing.Point(409, 133)
        Me.cboCHANGWAT.Name = "cboCHANGWAT"
        Me.cboCHANGWAT.Size = New System.Drawing.Size(141, 25)
        Me.cboCHANGWAT.TabIndex = 930
        '
        'txtCHANGWAT
        '
        Me.txtCHANGWAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHANGWAT.Location = New System.Drawing.Point(369, 133)
        Me.txtCHANGWAT.Mask = "00"
        Me.txtCHANGWAT.Name = "txtCHANGWAT"
        Me.txtCHANGWAT.Size = New System.Drawing.Size(30, 25)
        Me.txtCHANGWAT.TabIndex = 891
        Me.txtCHANGWAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(319, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 17)
        Me.Label15.TabIndex = 929
        Me.Label15.Text = "จังหวัด"
        '
        'cboAMPHUR
        '
        Me.cboAMPHUR.FormattingEnabled = True
        Me.cboAMPHUR.Location = New System.Drawing.Point(649, 133)
        Me.cboAMPHUR.Name = "cboAMPHUR"
        Me.cboAMPHUR.Size = New System.Drawing.Size(147, 25)
        Me.cboAMPHUR.TabIndex = 928
        '
        'txtAMPUR
        '
        Me.txtAMPUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAMPUR.Location = New System.Drawing.Point(613, 133)
        Me.txtAMPUR.Mask = "00"
        Me.txtAMPUR.Name = "txtAMPUR"
        Me.txtAMPUR.Size = New System.Drawing.Size(30, 25)
        Me.txtAMPUR.TabIndex = 890
        Me.txtAMPUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(571, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 17)
        Me.Label14.TabIndex = 927
        Me.Label14.Text = "อำเภอ"
        '
        'cboTAMBON
        '
        Me.cboTAMBON.FormattingEnabled = True
        Me.cboTAMBON.Location = New System.Drawing.Point(166, 161)
        Me.cboTAMBON.Name = "cboTAMBON"
        Me.cboTAMBON.Size = New System.Drawing.Size(194, 25)
        Me.cboTAMBON.TabIndex = 926
        '
        'txtTAMBON
        '
        Me.txtTAMBON.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTAMBON.Location = New System.Drawing.Point(129, 161)
        Me.txtTAMBON.Mask = "00"
        Me.txtTAMBON.Name = "txtTAMBON"
        Me.txtTAMBON.Size = New System.Drawing.Size(30, 25)
        Me.txtTAMBON.TabIndex = 889
        Me.txtTAMBON.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(90, 166)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 17)
        Me.Label13.TabIndex = 925
        Me.Label13.Text = "ตำบล"
        '
        'txtVILLAGE
        '
        Me.txtVILLAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVILLAGE.Location = New System.Drawing.Point(261, 133)
        Me.txtVILLAGE.Mask = "00"
        Me.txtVILLAGE.Name = "txtVILLAGE"
        Me.txtVILLAGE.Size = New System.Drawing.Size(42, 25)
        Me.txtVILLAGE.TabIndex = 888
        Me.txtVILLAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(219, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 17)
        Me.Label4.TabIndex = 924
        Me.Label4.Text = "หมู่ที่"
        '
        'lblSYNDROME_DESC
        '
        Me.lblSYNDROME_DESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSYNDROME_DESC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSYNDROME_DESC.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSYNDROME_DESC.Location = New System.Drawing.Point(199, 44)
        Me.lblSYNDROME_DESC.Name = "lblSYNDROME_DESC"
        Me.lblSYNDROME_DESC.Size = New System.Drawing.Size(557, 37)
        Me.lblSYNDROME_DESC.TabIndex = 922
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 17)
        Me.Label8.TabIndex = 921
        Me.Label8.Text = "รหัสกลุ่มอาการที่เฝ้าระวัง"
        '
        'lblSYNDROME
        '
        Me.lblSYNDROME.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSYNDROME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSYNDROME.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSYNDROME.Location = New System.Drawing.Point(129, 44)
        Me.lblSYNDROME.Name = "lblSYNDROME"
        Me.lblSYNDROME.Size = New System.Drawing.Size(64, 24)
        Me.lblSYNDROME.TabIndex = 920
        Me.lblSYNDROME.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(704, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 17)
        Me.Label9.TabIndex = 919
        Me.Label9.Text = "รหัส 506"
        '
        'lblCODE506
        '
        Me.lblCODE506.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCODE506.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCODE506.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCODE506.Location = New System.Drawing.Point(769, 15)
        Me.lblCODE506.Name = "lblCODE506"
        Me.lblCODE506.Size = New System.Drawing.Size(64, 24)
        Me.lblCODE506.TabIndex = 918
        Me.lblCODE506.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCOMPLICATION
        '
        Me.txtCOMPLICATION.HidePromptOnLeave = True
        Me.txtCOMPLICATION.Location = New System.Drawing.Point(129, 244)
        Me.txtCOMPLICATION.Mask = "000"
        Me.txtCOMPLICATION.Name = "txtCOMPLICATION"
        Me.txtCOMPLICATION.Size = New System.Drawing.Size(45, 25)
        Me.txtCOMPLICATION.TabIndex = 896
        Me.txtCOMPLICATION.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboCOMPLICATION
        '
        Me.cboCOMPLICATION.DropDownWidth = 316
        Me.cboCOMPLICATION.FormattingEnabled = True
        Me.cboCOMPLICATION.Location = New System.Drawing.Point(185, 244)
        Me.cboCOMPLICATION.Name = "cboCOMPLICATION"
        Me.cboCOMPLICATION.Size = New System.Drawing.Size(363, 25)
        Me.cboCOMPLICATION.TabIndex = 917
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(47, 247)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(78, 17)
        Me.Label39.TabIndex = 916
        Me.Label39.Text = "สาเหตุการป่วย"
        '
        'lblORGANISM
        '
        Me.lblORGANISM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblORGANISM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblORGANISM.Location = New System.Drawing.Point(185, 273)
        Me.lblORGANISM.Name = "lblORGANISM"
        Me.lblORGANISM.Size = New System.Drawing.Size(363, 24)
        Me.lblORGANISM.TabIndex = 914
        Me.lblORGANISM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(554, 272)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 915
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(40, 277)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(85, 17)
        Me.Label86.TabIndex = 913
        Me.Label86.Text = "ชนิดของเชื้อโรค"
        '
        'txtORGANISM
        '
        Me.txtORGANISM.HidePromptOnLeave = True
        Me.txtORGANISM.Location = New System.Drawing.Point(129, 273)
        Me.txtORGANISM.Mask = "0000"
        Me.txtORGANISM.Name = "txtORGANISM"
        Me.txtORGANISM.Size = New System.Drawing.Size(45, 25)
        Me.txtORGANISM.TabIndex = 897
        Me.txtORGANISM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(222, 216)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker2.TabIndex = 912
        Me.DateTimePicker2.Visible = False
        '
        'txtDATE_DEATH
        '
        Me.txtDATE_DEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DEATH.Location = New System.Drawing.Point(129, 216)
        Me.txtDATE_DEATH.Mask = "00/00/0000"
        Me.txtDATE_DEATH.Name = "txtDATE_DEATH"
        Me.txtDATE_DEATH.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DEATH.TabIndex = 895
        Me.txtDATE_DEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_DEATH.ValidatingType = GetType(Date)
        '
        'cmdDATE_DEATH
        '
        Me.cmdDATE_DEATH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_DEATH.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_DEATH.Location = New System.Drawing.Point(733, 88)
        Me.cmdDATE_DEATH.Name = "cmdDATE_DEATH"
        Me.cmdDATE_DEATH.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_DEATH.TabIndex = 911
        Me.cmdDATE_DEATH.UseVisualStyleBackColor = True
        Me.cmdDATE_DEATH.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(57, 220)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(68, 17)
        Me.Label16.TabIndex = 910
        Me.Label16.Text = "วันที่เสียชีวิต"
        '
        'txtLONGITUDE
        '
        Me.txtLONGITUDE.BackColor = System.Drawing.SystemColors.Window
        Me.txtLONGITUDE.Location = New System.Drawing.Point(649, 163)
        Me.txtLONGITUDE.Mask = "000.000000"
        Me.txtLONGITUDE.Name = "txtLONGITUDE"
        Me.txtLONGITUDE.Size = New System.Drawing.Size(88, 25)
        Me.txtLONGITUDE.TabIndex = 893
        Me.txtLONGITUDE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLATITUDE
        '
        Me.txtLATITUDE.BackColor = System.Drawing.SystemColors.Window
        Me.txtLATITUDE.Location = New System.Drawing.Point(498, 163)
        Me.txtLATITUDE.Mask = "000.000000"
        Me.txtLATITUDE.Name = "txtLATITUDE"
        Me.txtLATITUDE.Size = New System.Drawing.Size(88, 25)
        Me.txtLATITUDE.TabIndex = 892
        Me.txtLATITUDE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(600, 166)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 17)
        Me.Label19.TabIndex = 909
        Me.Label19.Text = "ลองจิจูด"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(447, 166)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 17)
        Me.Label18.TabIndex = 908
        Me.Label18.Text = "ละติจูด"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(368, 166)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 17)
        Me.Label17.TabIndex = 907
        Me.Label17.Text = "ที่ตั้งพิกัดที่อยู่"
        '
        'txtHOUSE
        '
        Me.txtHOUSE.Location = New System.Drawing.Point(129, 133)
        Me.txtHOUSE.Name = "txtHOUSE"
        Me.txtHOUSE.Size = New System.Drawing.Size(76, 25)
        Me.txtHOUSE.TabIndex = 887
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(70, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 17)
        Me.Label20.TabIndex = 906
        Me.Label20.Text = "บ้านเลขที่"
        '
        'chkHome
        '
        Me.chkHome.AutoSize = True
        Me.chkHome.Location = New System.Drawing.Point(129, 110)
        Me.chkHome.Name = "chkHome"
        Me.chkHome.Size = New System.Drawing.Size(200, 21)
        Me.chkHome.TabIndex = 905
        Me.chkHome.Text = "ตามข้อมูลที่บันทึกไว้ในแฟ้ม HOME"
        Me.chkHome.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(51, 111)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 17)
        Me.Label21.TabIndex = 904
        Me.Label21.Text = "ที่อยู่ขณะป่วย"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(429, 84)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 903
        Me.DateTimePicker1.Visible = False
        '
        'txtILLDATE
        '
        Me.txtILLDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtILLDATE.Location = New System.Drawing.Point(337, 84)
        Me.txtILLDATE.Mask = "00/00/0000"
        Me.txtILLDATE.Name = "txtILLDATE"
        Me.txtILLDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtILLDATE.TabIndex = 886
        Me.txtILLDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtILLDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtILLDATE.ValidatingType = GetType(Date)
        '
        'cmdILLDATE
        '
        Me.cmdILLDATE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdILLDATE.Image = My.Resources.Resources.c_calenda
        Me.cmdILLDATE.Location = New System.Drawing.Point(769, 88)
        Me.cmdILLDATE.Name = "cmdILLDATE"
        Me.cmdILLDATE.Size = New System.Drawing.Size(30, 23)
        Me.cmdILLDATE.TabIndex = 902
        Me.cmdILLDATE.UseVisualStyleBackColor = True
        Me.cmdILLDATE.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(260, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 17)
        Me.Label22.TabIndex = 901
        Me.Label22.Text = "วันที่เริ่มป่วย"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(49, 20)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(84, 17)
        Me.Label82.TabIndex = 899
        Me.Label82.Text = "รหัสการวินิจฉัย"
        '
        'chkDateToday
        '
        Me.chkDateToday.AutoSize = True
        Me.chkDateToday.Location = New System.Drawing.Point(466, 87)
        Me.chkDateToday.Name = "chkDateToday"
        Me.chkDateToday.Size = New System.Drawing.Size(145, 21)
        Me.chkDateToday.TabIndex = 923
        Me.chkDateToday.Text = "วันเดียวกับวันที่รับบริการ"
        Me.chkDateToday.UseVisualStyleBackColor = True
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Location = New System.Drawing.Point(129, 303)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(46, 25)
        Me.txtPROVIDER.TabIndex = 935
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(190, 303)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 937
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(64, 306)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 17)
        Me.Label23.TabIndex = 936
        Me.Label23.Text = "ผู้ให้บริการ"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(763, 471)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 942
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(810, 471)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 943
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(142, 431)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(457, 163)
        Me.ListView2.TabIndex = 932
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(9, 493)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(148, 17)
        Me.Label42.TabIndex = 941
        Me.Label42.Text = "ประวัติข้อมูลโรคที่ต้องเผ้าระวัง"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 510)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(839, 110)
        Me.ListView1.TabIndex = 940
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(865, 95)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(123, 36)
        Me.cmdDataError.TabIndex = 942
        Me.cmdDataError.Text = "  ข้อมูล Error"
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(12, 468)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 944
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSurvillancePP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.cmdDataError)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSurvillancePP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลโรคที่ต้องเฝ้าระวัง (SURVEILLANCE)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.ResumeLayout(False)
        Me.บันทึกข้อมูลโรคที่ต้องเฝ้าระวัง.PerformLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
