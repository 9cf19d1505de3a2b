Partial Class frmCheckConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckConfig))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optField2_2 = New System.Windows.Forms.RadioButton()
        Me.optField2_1 = New System.Windows.Forms.RadioButton()
        Me.txtField2Data = New System.Windows.Forms.TextBox()
        Me.chkHAVE_FIELD = New System.Windows.Forms.CheckBox()
        Me.cboFields2 = New System.Windows.Forms.ComboBox()
        Me.chkHAVE_DATA = New System.Windows.Forms.CheckBox()
        Me.optCheckType5 = New System.Windows.Forms.RadioButton()
        Me.optCheckType4 = New System.Windows.Forms.RadioButton()
        Me.txtErrorCode = New System.Windows.Forms.TextBox()
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtErrorCodeRemark = New System.Windows.Forms.TextBox()
        Me.optCheckType3 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtErrorCodeDesc = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.optCheckType2 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optCheckType1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFields = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFiles = New System.Windows.Forms.ComboBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkMoreZero = New System.Windows.Forms.CheckBox()
        Me.chkS7 = New System.Windows.Forms.CheckBox()
        Me.txtDECIMAL = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkS6 = New System.Windows.Forms.CheckBox()
        Me.chkS5 = New System.Windows.Forms.CheckBox()
        Me.chkS4 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtS3 = New System.Windows.Forms.TextBox()
        Me.chkS3 = New System.Windows.Forms.CheckBox()
        Me.chkS2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtS1 = New System.Windows.Forms.TextBox()
        Me.chkS1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboL_Field = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboL_table = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmdListView3Del = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdAddType5 = New System.Windows.Forms.Button()
        Me.txtS5_EXT = New System.Windows.Forms.TextBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboMtable2 = New System.Windows.Forms.ComboBox()
        Me.cboMFiles2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdAddFieldDup = New System.Windows.Forms.Button()
        Me.txtFieldDup = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboFieldDup = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtExt92 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtFilename2 = New System.Windows.Forms.TextBox()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.cmdImportCID = New System.Windows.Forms.Button()
        Me.cmdExportCID = New System.Windows.Forms.Button()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtDECIMAL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.chkHAVE_FIELD)
        Me.GroupBox1.Controls.Add(Me.cboFields2)
        Me.GroupBox1.Controls.Add(Me.chkHAVE_DATA)
        Me.GroupBox1.Controls.Add(Me.optCheckType5)
        Me.GroupBox1.Controls.Add(Me.optCheckType4)
        Me.GroupBox1.Controls.Add(Me.txtErrorCode)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtErrorCodeRemark)
        Me.GroupBox1.Controls.Add(Me.optCheckType3)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtErrorCodeDesc)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.optCheckType2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.optCheckType1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboFields)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboFiles)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(949, 200)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "กำหนดการตรวจสอบข้อมูล"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optField2_2)
        Me.Panel1.Controls.Add(Me.optField2_1)
        Me.Panel1.Controls.Add(Me.txtField2Data)
        Me.Panel1.Location = New System.Drawing.Point(682, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(260, 62)
        Me.Panel1.TabIndex = 809
        '
        'optField2_2
        '
        Me.optField2_2.AutoSize = True
        Me.optField2_2.Location = New System.Drawing.Point(9, 38)
        Me.optField2_2.Name = "optField2_2"
        Me.optField2_2.Size = New System.Drawing.Size(107, 21)
        Me.optField2_2.TabIndex = 813
        Me.optField2_2.Text = "เมื่อฟิลด์นี้มีค่า ="
        Me.optField2_2.UseVisualStyleBackColor = True
        '
        'optField2_1
        '
        Me.optField2_1.AutoSize = True
        Me.optField2_1.Checked = True
        Me.optField2_1.Location = New System.Drawing.Point(9, 14)
        Me.optField2_1.Name = "optField2_1"
        Me.optField2_1.Size = New System.Drawing.Size(112, 21)
        Me.optField2_1.TabIndex = 812
        Me.optField2_1.TabStop = True
        Me.optField2_1.Text = "เมื่อฟิลด์นี้มีค่าใดๆ"
        Me.optField2_1.UseVisualStyleBackColor = True
        '
        'txtField2Data
        '
        Me.txtField2Data.Location = New System.Drawing.Point(115, 35)
        Me.txtField2Data.MaxLength = 100
        Me.txtField2Data.Name = "txtField2Data"
        Me.txtField2Data.Size = New System.Drawing.Size(135, 25)
        Me.txtField2Data.TabIndex = 810
        '
        'chkHAVE_FIELD
        '
        Me.chkHAVE_FIELD.AutoSize = True
        Me.chkHAVE_FIELD.Location = New System.Drawing.Point(300, 73)
        Me.chkHAVE_FIELD.Name = "chkHAVE_FIELD"
        Me.chkHAVE_FIELD.Size = New System.Drawing.Size(170, 21)
        Me.chkHAVE_FIELD.TabIndex = 808
        Me.chkHAVE_FIELD.Text = "ตรวจเฉพาะเมื่อมีข้อมูลในฟิลด์"
        Me.chkHAVE_FIELD.UseVisualStyleBackColor = True
        '
        'cboFields2
        '
        Me.cboFields2.FormattingEnabled = True
        Me.cboFields2.Location = New System.Drawing.Point(472, 71)
        Me.cboFields2.Name = "cboFields2"
        Me.cboFields2.Size = New System.Drawing.Size(204, 25)
        Me.cboFields2.TabIndex = 807
        '
        'chkHAVE_DATA
        '
        Me.chkHAVE_DATA.AutoSize = True
        Me.chkHAVE_DATA.Location = New System.Drawing.Point(128, 73)
        Me.chkHAVE_DATA.Name = "chkHAVE_DATA"
        Me.chkHAVE_DATA.Size = New System.Drawing.Size(136, 21)
        Me.chkHAVE_DATA.TabIndex = 805
        Me.chkHAVE_DATA.Text = "ตรวจเฉพาะเมื่อมีข้อมูล"
        Me.chkHAVE_DATA.UseVisualStyleBackColor = True
        '
        'optCheckType5
        '
        Me.optCheckType5.AutoSize = True
        Me.optCheckType5.Location = New System.Drawing.Point(517, 106)
        Me.optCheckType5.Name = "optCheckType5"
        Me.optCheckType5.Size = New System.Drawing.Size(199, 21)
        Me.optCheckType5.TabIndex = 804
        Me.optCheckType5.TabStop = True
        Me.optCheckType5.Text = "ตรวจความสัมพันธ์ระหว่างแฟ้ม (91)"
        Me.optCheckType5.UseVisualStyleBackColor = True
        '
        'optCheckType4
        '
        Me.optCheckType4.AutoSize = True
        Me.optCheckType4.Location = New System.Drawing.Point(371, 106)
        Me.optCheckType4.Name = "optCheckType4"
        Me.optCheckType4.Size = New System.Drawing.Size(141, 21)
        Me.optCheckType4.TabIndex = 803
        Me.optCheckType4.TabStop = True
        Me.optCheckType4.Text = "ตรวจความซ้ำซ้อน (99)"
        Me.optCheckType4.UseVisualStyleBackColor = True
        '
        'txtErrorCode
        '
        Me.txtErrorCode.Location = New System.Drawing.Point(131, 137)
        Me.txtErrorCode.MaxLength = 7
        Me.txtErrorCode.Name = "txtErrorCode"
        Me.txtErrorCode.Size = New System.Drawing.Size(71, 25)
        Me.txtErrorCode.TabIndex = 802
        '
        'chkCancle
        '
        Me.chkCancle.AutoSize = True
        Me.chkCancle.ForeColor = System.Drawing.Color.Crimson
        Me.chkCancle.Location = New System.Drawing.Point(875, 21)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(58, 21)
        Me.chkCancle.TabIndex = 801
        Me.chkCancle.Text = "ยกเลิก"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(208, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 17)
        Me.Label11.TabIndex = 800
        Me.Label11.Text = "ข้อแนะนำ"
        '
        'txtErrorCodeRemark
        '
        Me.txtErrorCodeRemark.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtErrorCodeRemark.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtErrorCodeRemark.Location = New System.Drawing.Point(268, 165)
        Me.txtErrorCodeRemark.MaxLength = 500
        Me.txtErrorCodeRemark.Name = "txtErrorCodeRemark"
        Me.txtErrorCodeRemark.Size = New System.Drawing.Size(656, 25)
        Me.txtErrorCodeRemark.TabIndex = 799
        '
        'optCheckType3
        '
        Me.optCheckType3.AutoSize = True
        Me.optCheckType3.Location = New System.Drawing.Point(718, 106)
        Me.optCheckType3.Name = "optCheckType3"
        Me.optCheckType3.Size = New System.Drawing.Size(49, 21)
        Me.optCheckType3.TabIndex = 798
        Me.optCheckType3.TabStop = True
        Me.optCheckType3.Text = "SQL"
        Me.optCheckType3.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(208, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 17)
        Me.Label10.TabIndex = 797
        Me.Label10.Text = "คำอธิบาย"
        '
        'txtErrorCodeDesc
        '
        Me.txtErrorCodeDesc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtErrorCodeDesc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtErrorCodeDesc.Location = New System.Drawing.Point(268, 137)
        Me.txtErrorCodeDesc.MaxLength = 500
        Me.txtErrorCodeDesc.Name = "txtErrorCodeDesc"
        Me.txtErrorCodeDesc.Size = New System.Drawing.Size(656, 25)
        Me.txtErrorCodeDesc.TabIndex = 796
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(60, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 17)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Error Code"
        '
        'optCheckType2
        '
        Me.optCheckType2.AutoSize = True
        Me.optCheckType2.Location = New System.Drawing.Point(260, 106)
        Me.optCheckType2.Name = "optCheckType2"
        Me.optCheckType2.Size = New System.Drawing.Size(104, 21)
        Me.optCheckType2.TabIndex = 6
        Me.optCheckType2.TabStop = True
        Me.optCheckType2.Text = "ประมวลผล (92)"
        Me.optCheckType2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ประเภทการตรวจ"
        '
        'optCheckType1
        '
        Me.optCheckType1.AutoSize = True
        Me.optCheckType1.Location = New System.Drawing.Point(134, 106)
        Me.optCheckType1.Name = "optCheckType1"
        Me.optCheckType1.Size = New System.Drawing.Size(123, 21)
        Me.optCheckType1.TabIndex = 4
        Me.optCheckType1.TabStop = True
        Me.optCheckType1.Text = "ตรวจโครงสร้าง (11)"
        Me.optCheckType1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(380, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "เลือกฟิลด์"
        '
        'cboFields
        '
        Me.cboFields.FormattingEnabled = True
        Me.cboFields.Location = New System.Drawing.Point(439, 38)
        Me.cboFields.Name = "cboFields"
        Me.cboFields.Size = New System.Drawing.Size(204, 25)
        Me.cboFields.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "เลือกแฟ้ม"
        '
        'cboFiles
        '
        Me.cboFiles.FormattingEnabled = True
        Me.cboFiles.Items.AddRange(New Object() {"ANC", "PERSON", "SERVICE"})
        Me.cboFiles.Location = New System.Drawing.Point(126, 38)
        Me.cboFiles.Name = "cboFiles"
        Me.cboFiles.Size = New System.Drawing.Size(202, 25)
        Me.cboFiles.TabIndex = 0
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 440)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(949, 150)
        Me.ListView1.TabIndex = 751
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkMoreZero)
        Me.GroupBox2.Controls.Add(Me.chkS7)
        Me.GroupBox2.Controls.Add(Me.txtDECIMAL)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.chkS6)
        Me.GroupBox2.Controls.Add(Me.chkS5)
        Me.GroupBox2.Controls.Add(Me.chkS4)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtS3)
        Me.GroupBox2.Controls.Add(Me.chkS3)
        Me.GroupBox2.Controls.Add(Me.chkS2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtS1)
        Me.GroupBox2.Controls.Add(Me.chkS1)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 217)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(527, 173)
        Me.GroupBox2.TabIndex = 752
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การตรวจสอบโครงสร้าง"
        '
        'chkMoreZero
        '
        Me.chkMoreZero.AutoSize = True
        Me.chkMoreZero.Location = New System.Drawing.Point(239, 151)
        Me.chkMoreZero.Name = "chkMoreZero"
        Me.chkMoreZero.Size = New System.Drawing.Size(97, 21)
        Me.chkMoreZero.TabIndex = 812
        Me.chkMoreZero.Text = "มีค่ามากกว่า 0"
        Me.chkMoreZero.UseVisualStyleBackColor = True
        '
        'chkS7
        '
        Me.chkS7.AutoSize = True
        Me.chkS7.Location = New System.Drawing.Point(34, 129)
        Me.chkS7.Name = "chkS7"
        Me.chkS7.Size = New System.Drawing.Size(150, 21)
        Me.chkS7.TabIndex = 811
        Me.chkS7.Text = "วันที่ไม่มากกว่าวันปัจจุบัน"
        Me.chkS7.UseVisualStyleBackColor = True
        '
        'txtDECIMAL
        '
        Me.txtDECIMAL.Location = New System.Drawing.Point(128, 148)
        Me.txtDECIMAL.Name = "txtDECIMAL"
        Me.txtDECIMAL.Size = New System.Drawing.Size(51, 25)
        Me.txtDECIMAL.TabIndex = 810
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(185, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 17)
        Me.Label17.TabIndex = 809
        Me.Label17.Text = "ตำแหน่ง"
        '
        'chkS6
        '
        Me.chkS6.AutoSize = True
        Me.chkS6.Location = New System.Drawing.Point(33, 151)
        Me.chkS6.Name = "chkS6"
        Me.chkS6.Size = New System.Drawing.Size(95, 21)
        Me.chkS6.TabIndex = 807
        Me.chkS6.Text = "ตัวเลขทศนิยม"
        Me.chkS6.UseVisualStyleBackColor = True
        '
        'chkS5
        '
        Me.chkS5.AutoSize = True
        Me.chkS5.Location = New System.Drawing.Point(225, 107)
        Me.chkS5.Name = "chkS5"
        Me.chkS5.Size = New System.Drawing.Size(251, 21)
        Me.chkS5.TabIndex = 806
        Me.chkS5.Text = "ตรวจสอบรูปแบบวันที่ yyyymmddHHMMSS"
        Me.chkS5.UseVisualStyleBackColor = True
        '
        'chkS4
        '
        Me.chkS4.AutoSize = True
        Me.chkS4.Location = New System.Drawing.Point(34, 107)
        Me.chkS4.Name = "chkS4"
        Me.chkS4.Size = New System.Drawing.Size(195, 21)
        Me.chkS4.TabIndex = 805
        Me.chkS4.Text = "ตรวจสอบรูปแบบวันที่ yyyymmdd"
        Me.chkS4.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(239, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "(ตัวอย่าง 1,2,3)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(51, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "กำหนดการตรวจสอบ"
        '
        'txtS3
        '
        Me.txtS3.Location = New System.Drawing.Point(164, 83)
        Me.txtS3.MaxLength = 200
        Me.txtS3.Name = "txtS3"
        Me.txtS3.Size = New System.Drawing.Size(253, 25)
        Me.txtS3.TabIndex = 5
        '
        'chkS3
        '
        Me.chkS3.AutoSize = True
        Me.chkS3.Location = New System.Drawing.Point(34, 62)
        Me.chkS3.Name = "chkS3"
        Me.chkS3.Size = New System.Drawing.Size(197, 21)
        Me.chkS3.TabIndex = 4
        Me.chkS3.Text = "ตรวจสอบตามคำอธิบายในโครงสร้าง"
        Me.chkS3.UseVisualStyleBackColor = True
        '
        'chkS2
        '
        Me.chkS2.AutoSize = True
        Me.chkS2.Location = New System.Drawing.Point(34, 41)
        Me.chkS2.Name = "chkS2"
        Me.chkS2.Size = New System.Drawing.Size(148, 21)
        Me.chkS2.TabIndex = 3
        Me.chkS2.Text = "ไม่เป็นค่าว่าง (Not Null)"
        Me.chkS2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "กำหนดจำนวนตัวอักษร"
        '
        'txtS1
        '
        Me.txtS1.Location = New System.Drawing.Point(262, 19)
        Me.txtS1.MaxLength = 2
        Me.txtS1.Name = "txtS1"
        Me.txtS1.Size = New System.Drawing.Size(45, 25)
        Me.txtS1.TabIndex = 1
        '
        'chkS1
        '
        Me.chkS1.AutoSize = True
        Me.chkS1.Location = New System.Drawing.Point(34, 21)
        Me.chkS1.Name = "chkS1"
        Me.chkS1.Size = New System.Drawing.Size(103, 21)
        Me.chkS1.TabIndex = 0
        Me.chkS1.Text = "จำนวนตัวอักษร"
        Me.chkS1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.cboL_Field)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cboL_table)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(545, 217)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(416, 97)
        Me.GroupBox3.TabIndex = 753
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ประมวลผล"
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.a_refresh
        Me.Button1.Location = New System.Drawing.Point(377, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(43, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 17)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "เลือกฟิลด์ที่จะประมวลผล"
        '
        'cboL_Field
        '
        Me.cboL_Field.FormattingEnabled = True
        Me.cboL_Field.Location = New System.Drawing.Point(169, 66)
        Me.cboL_Field.Name = "cboL_Field"
        Me.cboL_Field.Size = New System.Drawing.Size(204, 25)
        Me.cboL_Field.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 17)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "เลือกแฟ้มที่ต้องการประมวลผล"
        '
        'cboL_table
        '
        Me.cboL_table.FormattingEnabled = True
        Me.cboL_table.Items.AddRange(New Object() {"ANC", "PERSON", "SERVICE"})
        Me.cboL_table.Location = New System.Drawing.Point(169, 38)
        Me.cboL_table.Name = "cboL_table"
        Me.cboL_table.Size = New System.Drawing.Size(202, 25)
        Me.cboL_table.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 414)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 17)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "รายละเอียดการตรวจสอบ"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtSQL)
        Me.GroupBox4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 217)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(949, 173)
        Me.GroupBox4.TabIndex = 815
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " ตรวจสอบด้วยคำสั่ง SQL"
        '
        'txtSQL
        '
        Me.txtSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSQL.Location = New System.Drawing.Point(20, 29)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.Size = New System.Drawing.Size(899, 117)
        Me.txtSQL.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.cmdListView3Del)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.cmdAddType5)
        Me.GroupBox5.Controls.Add(Me.txtS5_EXT)
        Me.GroupBox5.Controls.Add(Me.ListView2)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.cboMtable2)
        Me.GroupBox5.Controls.Add(Me.cboMFiles2)
        Me.GroupBox5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(12, 218)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(949, 173)
        Me.GroupBox5.TabIndex = 816
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "กำหนดแฟ้มและฟิลด์ที่สัมพันธ์กัน"
        '
        'cmdListView3Del
        '
        Me.cmdListView3Del.Location = New System.Drawing.Point(316, 72)
        Me.cmdListView3Del.Name = "cmdListView3Del"
        Me.cmdListView3Del.Size = New System.Drawing.Size(34, 23)
        Me.cmdListView3Del.TabIndex = 819
        Me.cmdListView3Del.Text = "<"
        Me.cmdListView3Del.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 146)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 17)
        Me.Label16.TabIndex = 806
        Me.Label16.Text = "เงื่อนไขเพิ่มเติม"
        '
        'cmdAddType5
        '
        Me.cmdAddType5.Location = New System.Drawing.Point(316, 41)
        Me.cmdAddType5.Name = "cmdAddType5"
        Me.cmdAddType5.Size = New System.Drawing.Size(34, 23)
        Me.cmdAddType5.TabIndex = 818
        Me.cmdAddType5.Text = ">"
        Me.cmdAddType5.UseVisualStyleBackColor = True
        '
        'txtS5_EXT
        '
        Me.txtS5_EXT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtS5_EXT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtS5_EXT.Location = New System.Drawing.Point(97, 142)
        Me.txtS5_EXT.MaxLength = 500
        Me.txtS5_EXT.Name = "txtS5_EXT"
        Me.txtS5_EXT.Size = New System.Drawing.Size(839, 25)
        Me.txtS5_EXT.TabIndex = 805
        Me.ToolTip1.SetToolTip(Me.txtS5_EXT, "ใส่เครื่องหมาย "" ข้างหน้าและข้างหลัง SQL")
        '
        'ListView2
        '
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(363, 20)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(573, 116)
        Me.ListView2.TabIndex = 817
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 17)
        Me.Label15.TabIndex = 806
        Me.Label15.Text = "เลือกแฟ้ม"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 17)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "เลือกฟิลด์"
        '
        'cboMtable2
        '
        Me.cboMtable2.FormattingEnabled = True
        Me.cboMtable2.Items.AddRange(New Object() {"ANC", "PERSON", "SERVICE"})
        Me.cboMtable2.Location = New System.Drawing.Point(70, 29)
        Me.cboMtable2.Name = "cboMtable2"
        Me.cboMtable2.Size = New System.Drawing.Size(202, 25)
        Me.cboMtable2.TabIndex = 805
        '
        'cboMFiles2
        '
        Me.cboMFiles2.FormattingEnabled = True
        Me.cboMFiles2.Location = New System.Drawing.Point(70, 73)
        Me.cboMFiles2.Name = "cboMFiles2"
        Me.cboMFiles2.Size = New System.Drawing.Size(204, 25)
        Me.cboMFiles2.TabIndex = 4
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.cmdAddFieldDup)
        Me.GroupBox6.Controls.Add(Me.txtFieldDup)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.cboFieldDup)
        Me.GroupBox6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(12, 218)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(949, 173)
        Me.GroupBox6.TabIndex = 820
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "กำหนดฟิลด์ที่ต้องการให้ตรวจสอบซ้ำ"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(316, 72)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(34, 23)
        Me.Button2.TabIndex = 819
        Me.Button2.Text = "<"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdAddFieldDup
        '
        Me.cmdAddFieldDup.Location = New System.Drawing.Point(316, 41)
        Me.cmdAddFieldDup.Name = "cmdAddFieldDup"
        Me.cmdAddFieldDup.Size = New System.Drawing.Size(34, 23)
        Me.cmdAddFieldDup.TabIndex = 818
        Me.cmdAddFieldDup.Text = ">"
        Me.cmdAddFieldDup.UseVisualStyleBackColor = True
        '
        'txtFieldDup
        '
        Me.txtFieldDup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFieldDup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtFieldDup.Location = New System.Drawing.Point(356, 41)
        Me.txtFieldDup.MaxLength = 500
        Me.txtFieldDup.Multiline = True
        Me.txtFieldDup.Name = "txtFieldDup"
        Me.txtFieldDup.Size = New System.Drawing.Size(573, 119)
        Me.txtFieldDup.TabIndex = 805
        Me.ToolTip1.SetToolTip(Me.txtFieldDup, "ใส่เครื่องหมาย "" ข้างหน้าและข้างหลัง SQL")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(24, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 17)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "เลือกฟิลด์"
        '
        'cboFieldDup
        '
        Me.cboFieldDup.FormattingEnabled = True
        Me.cboFieldDup.Location = New System.Drawing.Point(83, 41)
        Me.cboFieldDup.Name = "cboFieldDup"
        Me.cboFieldDup.Size = New System.Drawing.Size(204, 25)
        Me.cboFieldDup.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(138, 414)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 17)
        Me.Label13.TabIndex = 803
        Me.Label13.Text = "Error Code"
        '
        'txtExt92
        '
        Me.txtExt92.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExt92.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtExt92.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtExt92.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtExt92.Location = New System.Drawing.Point(640, 320)
        Me.txtExt92.MaxLength = 500
        Me.txtExt92.Multiline = True
        Me.txtExt92.Name = "txtExt92"
        Me.txtExt92.Size = New System.Drawing.Size(321, 70)
        Me.txtExt92.TabIndex = 822
        Me.ToolTip1.SetToolTip(Me.txtExt92, "ใส่เครื่องหมาย "" ข้างหน้าและข้างหลัง SQL")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(554, 323)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 17)
        Me.Label18.TabIndex = 823
        Me.Label18.Text = "เงื่อนไขเพิ่มเติม"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(229, 394)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(92, 17)
        Me.Label19.TabIndex = 878
        Me.Label19.Text = "ตำแหน่งที่เก็บไฟล์"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(232, 411)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 25)
        Me.TextBox1.TabIndex = 877
        '
        'txtFilename2
        '
        Me.txtFilename2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilename2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFilename2.Location = New System.Drawing.Point(331, 411)
        Me.txtFilename2.Name = "txtFilename2"
        Me.txtFilename2.Size = New System.Drawing.Size(121, 25)
        Me.txtFilename2.TabIndex = 886
        Me.txtFilename2.Visible = False
        '
        'txtFilename
        '
        Me.txtFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilename.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFilename.Location = New System.Drawing.Point(458, 411)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(121, 25)
        Me.txtFilename.TabIndex = 885
        Me.txtFilename.Visible = False
        '
        'cmdImportCID
        '
        Me.cmdImportCID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImportCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdImportCID.Image = My.Resources.Resources.a_import
        Me.cmdImportCID.Location = New System.Drawing.Point(854, 395)
        Me.cmdImportCID.Name = "cmdImportCID"
        Me.cmdImportCID.Size = New System.Drawing.Size(107, 39)
        Me.cmdImportCID.TabIndex = 876
        Me.cmdImportCID.Text = "นำเข้า"
        Me.cmdImportCID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImportCID.UseVisualStyleBackColor = True
        '
        'cmdExportCID
        '
        Me.cmdExportCID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExportCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdExportCID.Image = My.Resources.Resources.a_export
        Me.cmdExportCID.Location = New System.Drawing.Point(741, 396)
        Me.cmdExportCID.Name = "cmdExportCID"
        Me.cmdExportCID.Size = New System.Drawing.Size(107, 39)
        Me.cmdExportCID.TabIndex = 875
        Me.cmdExportCID.Text = "ส่งออก"
        Me.cmdExportCID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExportCID.UseVisualStyleBackColor = True
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(628, 396)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(107, 40)
        Me.cmdSAVE.TabIndex = 814
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'frmCheckConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(973, 602)
        Me.Controls.Add(Me.txtFilename2)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdImportCID)
        Me.Controls.Add(Me.cmdExportCID)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtExt92)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmCheckConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดการตรวจสอบข้อมูล"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtDECIMAL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
