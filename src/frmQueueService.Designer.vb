Partial Class frmQueueService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueueService))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDeath = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtCLINIC = New System.Windows.Forms.MaskedTextBox()
        Me.cboCILNIC = New System.Windows.Forms.ComboBox()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PanelPingpong = New System.Windows.Forms.Panel()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDBP2 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtSBP2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.txtRR = New System.Windows.Forms.TextBox()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.txtBTEMP = New System.Windows.Forms.TextBox()
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkREFERIN = New System.Windows.Forms.CheckBox()
        Me.chkACCIDENT = New System.Windows.Forms.CheckBox()
        Me.cboTYPEIN = New System.Windows.Forms.ComboBox()
        Me.txtTYPEIN = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optSeeAll = New System.Windows.Forms.RadioButton()
        Me.optSeeWait = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ListView14 = New System.Windows.Forms.ListView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.STATUS_NHSO = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.lblEXPIREDATE = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblINTYPE_OLD = New System.Windows.Forms.Label()
        Me.lblINTYPE_NEW = New System.Windows.Forms.Label()
        Me.lblSUB = New System.Windows.Forms.Label()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.lblINSID = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.cmdPrintMoney = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.editAccident = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdLAB = New System.Windows.Forms.Button()
        Me.cmdRight = New System.Windows.Forms.Button()
        Me.cmdAddPerson = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDDISCHARGE = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdPersonill = New System.Windows.Forms.Button()
        Me.editRefer = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdResult = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.cmdSearchHome = New System.Windows.Forms.Button()
        Me.cmdSearchAppoint = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelPingpong.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblDeath)
        Me.GroupBox1.Controls.Add(Me.lblAddress)
        Me.GroupBox1.Controls.Add(Me.Label88)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.cmdResult)
        Me.GroupBox1.Controls.Add(Me.cmdDetail)
        Me.GroupBox1.Controls.Add(Me.cmdSearchHome)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.cmdSearchAppoint)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(873, 123)
        Me.GroupBox1.TabIndex = 663
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ค้นหาผู้มารับบริการ"
        '
        'lblDeath
        '
        Me.lblDeath.BackColor = System.Drawing.Color.Black
        Me.lblDeath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDeath.ForeColor = System.Drawing.Color.White
        Me.lblDeath.Location = New System.Drawing.Point(260, 17)
        Me.lblDeath.Name = "lblDeath"
        Me.lblDeath.Size = New System.Drawing.Size(118, 24)
        Me.lblDeath.TabIndex = 893
        Me.lblDeath.Text = "เสียชีวิตแล้ว"
        Me.lblDeath.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblAddress.Location = New System.Drawing.Point(129, 106)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(38, 14)
        Me.lblAddress.TabIndex = 891
        Me.lblAddress.Text = "ที่อยู่ :"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.BackColor = System.Drawing.SystemColors.Control
        Me.Label88.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Crimson
        Me.Label88.Location = New System.Drawing.Point(518, 104)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(203, 14)
        Me.Label88.TabIndex = 889
        Me.Label88.Text = "คัดกรองเบาหวานความดันครั้งสุดท้ายเมื่อ"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(261, 23)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(49, 14)
        Me.Label44.TabIndex = 890
        Me.Label44.Text = "Label23"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(434, 1)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(75, 14)
        Me.Label35.TabIndex = 773
        Me.Label35.Text = "แผนกที่บริการ"
        Me.Label35.Visible = False
        '
        'txtCLINIC
        '
        Me.txtCLINIC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCLINIC.HidePromptOnLeave = True
        Me.txtCLINIC.Location = New System.Drawing.Point(447, 18)
        Me.txtCLINIC.Mask = "00000"
        Me.txtCLINIC.Name = "txtCLINIC"
        Me.txtCLINIC.Size = New System.Drawing.Size(46, 22)
        Me.txtCLINIC.TabIndex = 775
        Me.txtCLINIC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCLINIC.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtCLINIC.Visible = False
        '
        'cboCILNIC
        '
        Me.cboCILNIC.FormattingEnabled = True
        Me.cboCILNIC.Location = New System.Drawing.Point(426, 38)
        Me.cboCILNIC.Name = "cboCILNIC"
        Me.cboCILNIC.Size = New System.Drawing.Size(253, 22)
        Me.cboCILNIC.TabIndex = 774
        Me.cboCILNIC.Visible = False
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Location = New System.Drawing.Point(516, 79)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 22)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Location = New System.Drawing.Point(328, 79)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 22)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Location = New System.Drawing.Point(127, 79)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 22)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(479, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 14)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(250, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 14)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 14)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Location = New System.Drawing.Point(127, 17)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 22)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(303, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 14)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Location = New System.Drawing.Point(328, 48)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 22)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(516, 20)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 22)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(462, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 14)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(516, 48)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 22)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 14)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 14)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 44)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 27)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(397, 23)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(113, 14)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdPersonill)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label94)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.PanelPingpong)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.editRefer)
        Me.GroupBox2.Controls.Add(Me.txtHEADCIRCUM)
        Me.GroupBox2.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox2.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtRR)
        Me.GroupBox2.Controls.Add(Me.txtPR)
        Me.GroupBox2.Controls.Add(Me.txtDBP)
        Me.GroupBox2.Controls.Add(Me.txtSBP)
        Me.GroupBox2.Controls.Add(Me.txtBTEMP)
        Me.GroupBox2.Controls.Add(Me.txtCHIEFCOMP)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.chkREFERIN)
        Me.GroupBox2.Controls.Add(Me.cboTYPEIN)
        Me.GroupBox2.Controls.Add(Me.txtTYPEIN)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 181)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(644, 225)
        Me.GroupBox2.TabIndex = 668
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การซักประวัติและตรวจร่างกาย"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Crimson
        Me.Label37.Location = New System.Drawing.Point(515, 171)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(123, 14)
        Me.Label37.TabIndex = 897
        Me.Label37.Text = "ใช้ในกรณีระบุผู้ให้บริการ"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(44, 169)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(84, 14)
        Me.Label36.TabIndex = 896
        Me.Label36.Text = "ส่งให้ผู้ให้บริการ"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(134, 166)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(96, 22)
        Me.txtPROVIDER.TabIndex = 894
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(238, 166)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(272, 22)
        Me.cboPROVIDER.TabIndex = 895
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(549, 111)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 14)
        Me.Label94.TabIndex = 893
        Me.Label94.Text = "(BMI = 23.0)"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(518, 196)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(80, 18)
        Me.CheckBox1.TabIndex = 893
        Me.CheckBox1.Text = "บันทึกเวลา"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PanelPingpong
        '
        Me.PanelPingpong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPingpong.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPingpong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPingpong.Controls.Add(Me.Label95)
        Me.PanelPingpong.Location = New System.Drawing.Point(541, 15)
        Me.PanelPingpong.Name = "PanelPingpong"
        Me.PanelPingpong.Size = New System.Drawing.Size(87, 26)
        Me.PanelPingpong.TabIndex = 892
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(7, 6)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(64, 14)
        Me.Label95.TabIndex = 891
        Me.Label95.Text = "ปิงปอง 7 สี"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtDBP2)
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.txtSBP2)
        Me.Panel2.Controls.Add(Me.Label92)
        Me.Panel2.Controls.Add(Me.Label91)
        Me.Panel2.Location = New System.Drawing.Point(363, 130)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(244, 30)
        Me.Panel2.TabIndex = 889
        '
        'txtDBP2
        '
        Me.txtDBP2.Location = New System.Drawing.Point(141, 5)
        Me.txtDBP2.MaxLength = 3
        Me.txtDBP2.Name = "txtDBP2"
        Me.txtDBP2.Size = New System.Drawing.Size(40, 22)
        Me.txtDBP2.TabIndex = 892
        Me.txtDBP2.Text = "0"
        Me.txtDBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(0, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(93, 14)
        Me.Label93.TabIndex = 888
        Me.Label93.Text = "ความดันเลือด (2)"
        '
        'txtSBP2
        '
        Me.txtSBP2.Location = New System.Drawing.Point(94, 5)
        Me.txtSBP2.MaxLength = 3
        Me.txtSBP2.Name = "txtSBP2"
        Me.txtSBP2.Size = New System.Drawing.Size(40, 22)
        Me.txtSBP2.TabIndex = 891
        Me.txtSBP2.Text = "0"
        Me.txtSBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(184, 8)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(42, 14)
        Me.Label92.TabIndex = 889
        Me.Label92.Text = "mmHg"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(133, 8)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(12, 14)
        Me.Label91.TabIndex = 890
        Me.Label91.Text = "/"
        '
        'txtHEADCIRCUM
        '
        Me.txtHEADCIRCUM.Location = New System.Drawing.Point(457, 133)
        Me.txtHEADCIRCUM.MaxLength = 3
        Me.txtHEADCIRCUM.Name = "txtHEADCIRCUM"
        Me.txtHEADCIRCUM.Size = New System.Drawing.Size(40, 22)
        Me.txtHEADCIRCUM.TabIndex = 707
        Me.txtHEADCIRCUM.Text = "0"
        Me.txtHEADCIRCUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.Location = New System.Drawing.Point(286, 133)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 22)
        Me.txtWAIST_CM.TabIndex = 706
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(135, 133)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 22)
        Me.txtHEIGHT.TabIndex = 705
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(457, 105)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 22)
        Me.txtWEIGHT.TabIndex = 704
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRR
        '
        Me.txtRR.Location = New System.Drawing.Point(285, 105)
        Me.txtRR.MaxLength = 3
        Me.txtRR.Name = "txtRR"
        Me.txtRR.Size = New System.Drawing.Size(40, 22)
        Me.txtRR.TabIndex = 703
        Me.txtRR.Text = "0"
        Me.txtRR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPR
        '
        Me.txtPR.Location = New System.Drawing.Point(135, 105)
        Me.txtPR.MaxLength = 3
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(40, 22)
        Me.txtPR.TabIndex = 702
        Me.txtPR.Text = "0"
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDBP
        '
        Me.txtDBP.Location = New System.Drawing.Point(331, 75)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 22)
        Me.txtDBP.TabIndex = 701
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.Location = New System.Drawing.Point(285, 75)
        Me.txtSBP.MaxLength = 3
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(40, 22)
        Me.txtSBP.TabIndex = 700
        Me.txtSBP.Text = "0"
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBTEMP
        '
        Me.txtBTEMP.Location = New System.Drawing.Point(135, 75)
        Me.txtBTEMP.MaxLength = 4
        Me.txtBTEMP.Name = "txtBTEMP"
        Me.txtBTEMP.Size = New System.Drawing.Size(40, 22)
        Me.txtBTEMP.TabIndex = 699
        Me.txtBTEMP.Text = "0.0"
        Me.txtBTEMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(135, 47)
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(493, 22)
        Me.txtCHIEFCOMP.TabIndex = 698
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(509, 138)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(23, 14)
        Me.Label28.TabIndex = 697
        Me.Label28.Text = "cm"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(380, 138)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 14)
        Me.Label29.TabIndex = 696
        Me.Label29.Text = "เส้นรอบศีรษะ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(333, 138)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 14)
        Me.Label8.TabIndex = 694
        Me.Label8.Text = "cm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(221, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 14)
        Me.Label9.TabIndex = 693
        Me.Label9.Text = "เส้นรอบเอว"
        '
        'chkREFERIN
        '
        Me.chkREFERIN.AutoSize = True
        Me.chkREFERIN.Location = New System.Drawing.Point(271, 23)
        Me.chkREFERIN.Name = "chkREFERIN"
        Me.chkREFERIN.Size = New System.Drawing.Size(104, 18)
        Me.chkREFERIN.TabIndex = 691
        Me.chkREFERIN.Text = "รับจากการส่งต่อ"
        Me.chkREFERIN.UseVisualStyleBackColor = True
        '
        'chkACCIDENT
        '
        Me.chkACCIDENT.AutoSize = True
        Me.chkACCIDENT.Location = New System.Drawing.Point(646, 14)
        Me.chkACCIDENT.Name = "chkACCIDENT"
        Me.chkACCIDENT.Size = New System.Drawing.Size(114, 18)
        Me.chkACCIDENT.TabIndex = 690
        Me.chkACCIDENT.Text = "เป็นผู้ป่วยอุบัติเหตุ"
        Me.chkACCIDENT.UseVisualStyleBackColor = True
        Me.chkACCIDENT.Visible = False
        '
        'cboTYPEIN
        '
        Me.cboTYPEIN.FormattingEnabled = True
        Me.cboTYPEIN.Location = New System.Drawing.Point(187, 194)
        Me.cboTYPEIN.Name = "cboTYPEIN"
        Me.cboTYPEIN.Size = New System.Drawing.Size(323, 22)
        Me.cboTYPEIN.TabIndex = 689
        '
        'txtTYPEIN
        '
        Me.txtTYPEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEIN.HidePromptOnLeave = True
        Me.txtTYPEIN.Location = New System.Drawing.Point(134, 194)
        Me.txtTYPEIN.Mask = "0"
        Me.txtTYPEIN.Name = "txtTYPEIN"
        Me.txtTYPEIN.Size = New System.Drawing.Size(47, 22)
        Me.txtTYPEIN.TabIndex = 708
        Me.txtTYPEIN.Text = "1"
        Me.txtTYPEIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEIN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 197)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 14)
        Me.Label4.TabIndex = 687
        Me.Label4.Text = "ประเภทการมารับบริการ"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(181, 138)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(23, 14)
        Me.Label26.TabIndex = 686
        Me.Label26.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(89, 138)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 14)
        Me.Label27.TabIndex = 685
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(503, 110)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 14)
        Me.Label23.TabIndex = 683
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(411, 110)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 14)
        Me.Label24.TabIndex = 682
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(335, 108)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 14)
        Me.Label21.TabIndex = 680
        Me.Label21.Text = "ครั้ง/นาที"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(239, 108)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 14)
        Me.Label22.TabIndex = 679
        Me.Label22.Text = "หายใจ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(180, 108)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 14)
        Me.Label19.TabIndex = 677
        Me.Label19.Text = "ครั้ง/นาที"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(95, 108)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 14)
        Me.Label20.TabIndex = 676
        Me.Label20.Text = "ชีพจร"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(323, 78)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(12, 14)
        Me.Label18.TabIndex = 674
        Me.Label18.Text = "/"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(377, 78)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 14)
        Me.Label16.TabIndex = 672
        Me.Label16.Text = "mmHg"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(207, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 14)
        Me.Label17.TabIndex = 671
        Me.Label17.Text = "ความดันเลือด"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(181, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 14)
        Me.Label15.TabIndex = 669
        Me.Label15.Text = "C"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(83, 78)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 14)
        Me.Label14.TabIndex = 668
        Me.Label14.Text = "อุณหภูมิ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(61, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 14)
        Me.Label13.TabIndex = 666
        Me.Label13.Text = "อาการสำคัญ"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(783, 354)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 31)
        Me.Button1.TabIndex = 711
        Me.Button1.Text = "ประวัติการรับบริการ"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 436)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(991, 177)
        Me.ListView1.TabIndex = 669
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 414)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 14)
        Me.Label2.TabIndex = 687
        Me.Label2.Text = "ตารางแสดงข้อมูลการรอรับบริการ"
        '
        'optSeeAll
        '
        Me.optSeeAll.AutoSize = True
        Me.optSeeAll.Checked = True
        Me.optSeeAll.Location = New System.Drawing.Point(184, 412)
        Me.optSeeAll.Name = "optSeeAll"
        Me.optSeeAll.Size = New System.Drawing.Size(117, 18)
        Me.optSeeAll.TabIndex = 688
        Me.optSeeAll.TabStop = True
        Me.optSeeAll.Text = "ดูข้อมูลวันนี้ทั้งหมด"
        Me.optSeeAll.UseVisualStyleBackColor = True
        '
        'optSeeWait
        '
        Me.optSeeWait.AutoSize = True
        Me.optSeeWait.Location = New System.Drawing.Point(447, 412)
        Me.optSeeWait.Name = "optSeeWait"
        Me.optSeeWait.Size = New System.Drawing.Size(168, 18)
        Me.optSeeWait.TabIndex = 689
        Me.optSeeWait.Text = "ดูข้อมูลเฉพาะที่ยังไม่รับบริการ"
        Me.optSeeWait.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(308, 412)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(133, 18)
        Me.optService.TabIndex = 690
        Me.optService.Text = "ดูข้อมูลที่รับบริการแล้ว"
        Me.optService.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 18)
        Me.Label7.TabIndex = 691
        Me.Label7.Text = "วันที่รับบริการ"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(105, 18)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(105, 26)
        Me.txtDATE_SERV.TabIndex = 693
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(252, 21)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 22)
        Me.DateTimePicker1.TabIndex = 769
        Me.DateTimePicker1.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "green.png")
        Me.ImageList1.Images.SetKeyName(1, "red.png")
        Me.ImageList1.Images.SetKeyName(2, "yellow.png")
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(9, 620)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(40, 14)
        Me.Label30.TabIndex = 711
        Me.Label30.Text = "จำนวน"
        '
        'ListView14
        '
        Me.ListView14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView14.FullRowSelect = True
        Me.ListView14.Location = New System.Drawing.Point(147, 251)
        Me.ListView14.Name = "ListView14"
        Me.ListView14.Size = New System.Drawing.Size(493, 91)
        Me.ListView14.TabIndex = 771
        Me.ListView14.UseCompatibleStateImageBehavior = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.STATUS_NHSO)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.cmdRight)
        Me.GroupBox3.Controls.Add(Me.lblEXPIREDATE)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_OLD)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_NEW)
        Me.GroupBox3.Controls.Add(Me.lblSUB)
        Me.GroupBox3.Controls.Add(Me.lblMAIN)
        Me.GroupBox3.Controls.Add(Me.lblINSID)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Location = New System.Drawing.Point(662, 181)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(343, 167)
        Me.GroupBox3.TabIndex = 711
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ข้อมูลสิทธิการรักษา"
        '
        'STATUS_NHSO
        '
        Me.STATUS_NHSO.AutoSize = True
        Me.STATUS_NHSO.ForeColor = System.Drawing.Color.Blue
        Me.STATUS_NHSO.Location = New System.Drawing.Point(288, 104)
        Me.STATUS_NHSO.Name = "STATUS_NHSO"
        Me.STATUS_NHSO.Size = New System.Drawing.Size(49, 14)
        Me.STATUS_NHSO.TabIndex = 903
        Me.STATUS_NHSO.Text = "Label23"
        Me.STATUS_NHSO.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(237, 17)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 22)
        Me.TextBox3.TabIndex = 887
        Me.TextBox3.Visible = False
        '
        'lblEXPIREDATE
        '
        Me.lblEXPIREDATE.AutoSize = True
        Me.lblEXPIREDATE.ForeColor = System.Drawing.Color.Blue
        Me.lblEXPIREDATE.Location = New System.Drawing.Point(77, 134)
        Me.lblEXPIREDATE.Name = "lblEXPIREDATE"
        Me.lblEXPIREDATE.Size = New System.Drawing.Size(49, 14)
        Me.lblEXPIREDATE.TabIndex = 686
        Me.lblEXPIREDATE.Text = "Label23"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(17, 133)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(54, 16)
        Me.Label31.TabIndex = 685
        Me.Label31.Text = "หมดอายุ"
        '
        'lblINTYPE_OLD
        '
        Me.lblINTYPE_OLD.AutoSize = True
        Me.lblINTYPE_OLD.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_OLD.Location = New System.Drawing.Point(72, 42)
        Me.lblINTYPE_OLD.Name = "lblINTYPE_OLD"
        Me.lblINTYPE_OLD.Size = New System.Drawing.Size(49, 14)
        Me.lblINTYPE_OLD.TabIndex = 684
        Me.lblINTYPE_OLD.Text = "Label23"
        '
        'lblINTYPE_NEW
        '
        Me.lblINTYPE_NEW.AutoSize = True
        Me.lblINTYPE_NEW.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_NEW.Location = New System.Drawing.Point(95, 20)
        Me.lblINTYPE_NEW.Name = "lblINTYPE_NEW"
        Me.lblINTYPE_NEW.Size = New System.Drawing.Size(49, 14)
        Me.lblINTYPE_NEW.TabIndex = 683
        Me.lblINTYPE_NEW.Text = "Label23"
        '
        'lblSUB
        '
        Me.lblSUB.AutoSize = True
        Me.lblSUB.ForeColor = System.Drawing.Color.Blue
        Me.lblSUB.Location = New System.Drawing.Point(128, 89)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(49, 14)
        Me.lblSUB.TabIndex = 682
        Me.lblSUB.Text = "Label23"
        '
        'lblMAIN
        '
        Me.lblMAIN.AutoSize = True
        Me.lblMAIN.ForeColor = System.Drawing.Color.Blue
        Me.lblMAIN.Location = New System.Drawing.Point(128, 65)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(49, 14)
        Me.lblMAIN.TabIndex = 681
        Me.lblMAIN.Text = "Label23"
        '
        'lblINSID
        '
        Me.lblINSID.AutoSize = True
        Me.lblINSID.ForeColor = System.Drawing.Color.Blue
        Me.lblINSID.Location = New System.Drawing.Point(81, 111)
        Me.lblINSID.Name = "lblINSID"
        Me.lblINSID.Size = New System.Drawing.Size(49, 14)
        Me.lblINSID.TabIndex = 680
        Me.lblINSID.Text = "Label23"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(17, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 14)
        Me.Label32.TabIndex = 666
        Me.Label32.Text = "สิทธิการรักษา"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(17, 109)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(59, 16)
        Me.Label33.TabIndex = 679
        Me.Label33.Text = "เลขที่บัตร"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(17, 64)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(107, 16)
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
        Me.Label63.Location = New System.Drawing.Point(17, 87)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(103, 16)
        Me.Label63.TabIndex = 678
        Me.Label63.Text = "สถานพยาบาลรอง"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(17, 42)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 14)
        Me.Label34.TabIndex = 667
        Me.Label34.Text = "สิทธิย่อย"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(896, 354)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(103, 31)
        Me.Button2.TabIndex = 772
        Me.Button2.Text = "ปรับเป็นคิวแรก"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(562, 22)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(128, 22)
        Me.TextBox1.TabIndex = 891
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(648, 622)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(94, 14)
        Me.Label38.TabIndex = 897
        Me.Label38.Text = "ยังไม่เข้ารับบริการ"
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(781, 621)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(105, 14)
        Me.Label39.TabIndex = 899
        Me.Label39.Text = "ระหว่างการรับบริการ"
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(934, 622)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(71, 14)
        Me.Label40.TabIndex = 901
        Me.Label40.Text = "รับบริการแล้ว"
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Image = My.Resources.Resources.c_list
        Me.cmdHealthStatus.Location = New System.Drawing.Point(666, 354)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(112, 31)
        Me.cmdHealthStatus.TabIndex = 903
        Me.cmdHealthStatus.Text = "ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'cmdPrintMoney
        '
        Me.cmdPrintMoney.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintMoney.Image = My.Resources.Resources.a_print
        Me.cmdPrintMoney.Location = New System.Drawing.Point(666, 397)
        Me.cmdPrintMoney.Name = "cmdPrintMoney"
        Me.cmdPrintMoney.Size = New System.Drawing.Size(97, 31)
        Me.cmdPrintMoney.TabIndex = 902
        Me.cmdPrintMoney.Text = "พิมพ์ใบสั่งยา"
        Me.cmdPrintMoney.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintMoney.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Image = My.Resources.Resources.green
        Me.PictureBox4.Location = New System.Drawing.Point(901, 619)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(25, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 900
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = My.Resources.Resources.yellow
        Me.PictureBox3.Location = New System.Drawing.Point(748, 619)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 20)
        Me.PictureBox3.TabIndex = 898
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.Resources.red
        Me.PictureBox2.Location = New System.Drawing.Point(615, 619)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 20)
        Me.PictureBox2.TabIndex = 893
        Me.PictureBox2.TabStop = False
        '
        'editAccident
        '
        Me.editAccident.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.editAccident.Image = My.Resources.Resources.a_edit4
        Me.editAccident.Location = New System.Drawing.Point(759, 9)
        Me.editAccident.Name = "editAccident"
        Me.editAccident.Size = New System.Drawing.Size(33, 27)
        Me.editAccident.TabIndex = 710
        Me.editAccident.UseVisualStyleBackColor = True
        Me.editAccident.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = My.Resources.Resources.c_servicesearch
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(891, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(112, 31)
        Me.Button3.TabIndex = 889
        Me.Button3.Text = "ข้อมูลบริการ"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdLAB
        '
        Me.cmdLAB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLAB.Image = My.Resources.Resources.a_lab1
        Me.cmdLAB.Location = New System.Drawing.Point(767, 397)
        Me.cmdLAB.Name = "cmdLAB"
        Me.cmdLAB.Size = New System.Drawing.Size(93, 31)
        Me.cmdLAB.TabIndex = 888
        Me.cmdLAB.Text = "บันทึก LAB"
        Me.cmdLAB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLAB.UseVisualStyleBackColor = True
        '
        'cmdRight
        '
        Me.cmdRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRight.Image = My.Resources.Resources.nhso1
        Me.cmdRight.Location = New System.Drawing.Point(297, 121)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(40, 40)
        Me.cmdRight.TabIndex = 774
        Me.cmdRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'cmdAddPerson
        '
        Me.cmdAddPerson.Image = My.Resources.Resources.a_add
        Me.cmdAddPerson.Location = New System.Drawing.Point(801, 9)
        Me.cmdAddPerson.Name = "cmdAddPerson"
        Me.cmdAddPerson.Size = New System.Drawing.Size(84, 40)
        Me.cmdAddPerson.TabIndex = 771
        Me.cmdAddPerson.Text = "เพิ่มประชากร"
        Me.cmdAddPerson.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddPerson.UseVisualStyleBackColor = True
        Me.cmdAddPerson.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(866, 397)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(40, 31)
        Me.cmdSave.TabIndex = 770
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDDISCHARGE
        '
        Me.cmdDDISCHARGE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDDISCHARGE.Image = My.Resources.Resources.c_calenda
        Me.cmdDDISCHARGE.Location = New System.Drawing.Point(216, 18)
        Me.cmdDDISCHARGE.Name = "cmdDDISCHARGE"
        Me.cmdDDISCHARGE.Size = New System.Drawing.Size(30, 26)
        Me.cmdDDISCHARGE.TabIndex = 694
        Me.cmdDDISCHARGE.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(959, 397)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDel.TabIndex = 671
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(912, 397)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdAdd.TabIndex = 709
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdPersonill
        '
        Me.cmdPersonill.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPersonill.Image = My.Resources.Resources.a_edit4
        Me.cmdPersonill.Location = New System.Drawing.Point(135, 16)
        Me.cmdPersonill.Name = "cmdPersonill"
        Me.cmdPersonill.Size = New System.Drawing.Size(130, 28)
        Me.cmdPersonill.TabIndex = 904
        Me.cmdPersonill.Text = "ประวัติการเจ็บป่วย"
        Me.cmdPersonill.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPersonill.UseVisualStyleBackColor = True
        '
        'editRefer
        '
        Me.editRefer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.editRefer.Image = My.Resources.Resources.a_edit4
        Me.editRefer.Location = New System.Drawing.Point(375, 16)
        Me.editRefer.Name = "editRefer"
        Me.editRefer.Size = New System.Drawing.Size(33, 27)
        Me.editRefer.TabIndex = 709
        Me.editRefer.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(891, 50)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(112, 129)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 666
        Me.PictureBox1.TabStop = False
        '
        'cmdResult
        '
        Me.cmdResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResult.Image = My.Resources.Resources.c_card
        Me.cmdResult.Location = New System.Drawing.Point(781, 63)
        Me.cmdResult.Name = "cmdResult"
        Me.cmdResult.Size = New System.Drawing.Size(84, 38)
        Me.cmdResult.TabIndex = 887
        Me.cmdResult.Text = "Smart Card"
        Me.cmdResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdResult.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.Location = New System.Drawing.Point(781, 17)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(84, 40)
        Me.cmdDetail.TabIndex = 772
        Me.cmdDetail.Text = "ข้อมูลบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'cmdSearchHome
        '
        Me.cmdSearchHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearchHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchHome.Location = New System.Drawing.Point(690, 17)
        Me.cmdSearchHome.Name = "cmdSearchHome"
        Me.cmdSearchHome.Size = New System.Drawing.Size(85, 40)
        Me.cmdSearchHome.TabIndex = 666
        Me.cmdSearchHome.Text = "ค้นหาจาก" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  ที่อยู่ "
        Me.cmdSearchHome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearchHome.UseVisualStyleBackColor = True
        '
        'cmdSearchAppoint
        '
        Me.cmdSearchAppoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchAppoint.Image = My.Resources.Resources.c_calenda
        Me.cmdSearchAppoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchAppoint.Location = New System.Drawing.Point(690, 61)
        Me.cmdSearchAppoint.Name = "cmdSearchAppoint"
        Me.cmdSearchAppoint.Size = New System.Drawing.Size(85, 40)
        Me.cmdSearchAppoint.TabIndex = 665
        Me.cmdSearchAppoint.Text = "ค้นหาจาก" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "นัดหมาย"
        Me.cmdSearchAppoint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchAppoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearchAppoint.UseVisualStyleBackColor = True
        '
        'frmQueueService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1025, 645)
        Me.Controls.Add(Me.cmdHealthStatus)
        Me.Controls.Add(Me.cmdPrintMoney)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.cboCILNIC)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.txtCLINIC)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.editAccident)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdLAB)
        Me.Controls.Add(Me.ListView14)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdAddPerson)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.txtDATE_SERV)
        Me.Controls.Add(Me.cmdDDISCHARGE)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.optService)
        Me.Controls.Add(Me.optSeeWait)
        Me.Controls.Add(Me.optSeeAll)
        Me.Controls.Add(Me.chkACCIDENT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmQueueService"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การคัดกรองผู้รับบริการเบื้องต้น (คิว) : กด F12 หากต้องการเริ่มต้นใหม่ กด F1 " & _
    "หากต้องการบันทึก กด F11 หากต้องการตรวจสอบสิทธิ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelPingpong.ResumeLayout(False)
        Me.PanelPingpong.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
