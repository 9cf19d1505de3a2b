Partial Class frmDisability
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisability))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDISABCAUSE = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optDISABCAUSE3 = New System.Windows.Forms.RadioButton()
        Me.optDISABCAUSE2 = New System.Windows.Forms.RadioButton()
        Me.optDISABCAUSE1 = New System.Windows.Forms.RadioButton()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtDISABID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picPdx = New System.Windows.Forms.PictureBox()
        Me.txtDISABTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.cboDISABTYPE = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_DISAB = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDATE_DISAB = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDIAG_DESC = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtDIAGCODE = New System.Windows.Forms.TextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_DETECT = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDATE_DETECT = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.cmdProcSearch = New System.Windows.Forms.Button()
        Me.lblCareGiver = New System.Windows.Forms.Label()
        Me.txtCareGiver = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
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
        Me.GroupBox2.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(719, 115)
        Me.GroupBox2.TabIndex = 843
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลบุคคล"
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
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
        Me.txtSex.Location = New System.Drawing.Point(127, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(498, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(265, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Location = New System.Drawing.Point(127, 21)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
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
        Me.txtName.Location = New System.Drawing.Point(343, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(531, 24)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(477, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(531, 52)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 48)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 29)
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtDISABCAUSE)
        Me.GroupBox1.Controls.Add(Me.cmdProcSearch)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.lblCareGiver)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.txtDISABID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.picPdx)
        Me.GroupBox1.Controls.Add(Me.txtDISABTYPE)
        Me.GroupBox1.Controls.Add(Me.cboDISABTYPE)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtDATE_DISAB)
        Me.GroupBox1.Controls.Add(Me.cmdDATE_DISAB)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtDIAG_DESC)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtDIAGCODE)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.txtDATE_DETECT)
        Me.GroupBox1.Controls.Add(Me.cmdDATE_DETECT)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(839, 221)
        Me.GroupBox1.TabIndex = 890
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ลงทะเบียนผู้พิการ"
        '
        'txtDISABCAUSE
        '
        Me.txtDISABCAUSE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDISABCAUSE.HidePromptOnLeave = True
        Me.txtDISABCAUSE.Location = New System.Drawing.Point(245, 70)
        Me.txtDISABCAUSE.Mask = "0"
        Me.txtDISABCAUSE.Name = "txtDISABCAUSE"
        Me.txtDISABCAUSE.Size = New System.Drawing.Size(40, 25)
        Me.txtDISABCAUSE.TabIndex = 894
        Me.txtDISABCAUSE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDISABCAUSE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDISABCAUSE, "DISABTYPE")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optDISABCAUSE3)
        Me.Panel1.Controls.Add(Me.optDISABCAUSE2)
        Me.Panel1.Controls.Add(Me.optDISABCAUSE1)
        Me.Panel1.Location = New System.Drawing.Point(295, 68)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 27)
        Me.Panel1.TabIndex = 893
        '
        'optDISABCAUSE3
        '
        Me.optDISABCAUSE3.AutoSize = True
        Me.optDISABCAUSE3.Location = New System.Drawing.Point(308, 3)
        Me.optDISABCAUSE3.Name = "optDISABCAUSE3"
        Me.optDISABCAUSE3.Size = New System.Drawing.Size(114, 21)
        Me.optDISABCAUSE3.TabIndex = 619
        Me.optDISABCAUSE3.TabStop = True
        Me.optDISABCAUSE3.Text = "3 = พิการจากโรค"
        Me.optDISABCAUSE3.UseVisualStyleBackColor = True
        '
        'optDISABCAUSE2
        '
        Me.optDISABCAUSE2.AutoSize = True
        Me.optDISABCAUSE2.Location = New System.Drawing.Point(135, 3)
        Me.optDISABCAUSE2.Name = "optDISABCAUSE2"
        Me.optDISABCAUSE2.Size = New System.Drawing.Size(154, 21)
        Me.optDISABCAUSE2.TabIndex = 618
        Me.optDISABCAUSE2.TabStop = True
        Me.optDISABCAUSE2.Text = "2 = พิการจากการบาดเจ็บ"
        Me.optDISABCAUSE2.UseVisualStyleBackColor = True
        '
        'optDISABCAUSE1
        '
        Me.optDISABCAUSE1.AutoSize = True
        Me.optDISABCAUSE1.Location = New System.Drawing.Point(3, 3)
        Me.optDISABCAUSE1.Name = "optDISABCAUSE1"
        Me.optDISABCAUSE1.Size = New System.Drawing.Size(122, 21)
        Me.optDISABCAUSE1.TabIndex = 617
        Me.optDISABCAUSE1.TabStop = True
        Me.optDISABCAUSE1.Text = "1 = พิการแต่กำเนิด"
        Me.optDISABCAUSE1.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(149, 74)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(93, 17)
        Me.Label46.TabIndex = 892
        Me.Label46.Text = "สาเหตุความพิการ"
        '
        'txtDISABID
        '
        Me.txtDISABID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDISABID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDISABID.Location = New System.Drawing.Point(245, 14)
        Me.txtDISABID.MaxLength = 13
        Me.txtDISABID.Name = "txtDISABID"
        Me.txtDISABID.Size = New System.Drawing.Size(214, 25)
        Me.txtDISABID.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDISABID, "DISABID")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(142, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 17)
        Me.Label4.TabIndex = 665
        Me.Label4.Text = "เลขทะเบียนผู้พิการ"
        '
        'picPdx
        '
        Me.picPdx.Image = My.Resources.Resources.c_warning
        Me.picPdx.Location = New System.Drawing.Point(805, 98)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 890
        Me.picPdx.TabStop = False
        '
        'txtDISABTYPE
        '
        Me.txtDISABTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDISABTYPE.HidePromptOnLeave = True
        Me.txtDISABTYPE.Location = New System.Drawing.Point(245, 43)
        Me.txtDISABTYPE.Mask = "0"
        Me.txtDISABTYPE.Name = "txtDISABTYPE"
        Me.txtDISABTYPE.Size = New System.Drawing.Size(40, 25)
        Me.txtDISABTYPE.TabIndex = 2
        Me.txtDISABTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDISABTYPE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDISABTYPE, "DISABTYPE")
        '
        'cboDISABTYPE
        '
        Me.cboDISABTYPE.FormattingEnabled = True
        Me.cboDISABTYPE.Location = New System.Drawing.Point(297, 42)
        Me.cboDISABTYPE.Name = "cboDISABTYPE"
        Me.cboDISABTYPE.Size = New System.Drawing.Size(313, 25)
        Me.cboDISABTYPE.TabIndex = 888
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(143, 47)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(98, 17)
        Me.Label33.TabIndex = 887
        Me.Label33.Text = "ประเภทความพิการ"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(341, 127)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker3.TabIndex = 886
        Me.DateTimePicker3.Visible = False
        '
        'txtDATE_DISAB
        '
        Me.txtDATE_DISAB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DISAB.Location = New System.Drawing.Point(245, 156)
        Me.txtDATE_DISAB.Mask = "00/00/0000"
        Me.txtDATE_DISAB.Name = "txtDATE_DISAB"
        Me.txtDATE_DISAB.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DISAB.TabIndex = 7
        Me.txtDATE_DISAB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DISAB.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDATE_DISAB, "DATE_DISAB")
        Me.txtDATE_DISAB.ValidatingType = GetType(Date)
        '
        'cmdDATE_DISAB
        '
        Me.cmdDATE_DISAB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_DISAB.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_DISAB.Location = New System.Drawing.Point(516, 155)
        Me.cmdDATE_DISAB.Name = "cmdDATE_DISAB"
        Me.cmdDATE_DISAB.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_DISAB.TabIndex = 885
        Me.cmdDATE_DISAB.UseVisualStyleBackColor = True
        Me.cmdDATE_DISAB.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(136, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 17)
        Me.Label8.TabIndex = 883
        Me.Label8.Text = "วันที่เริ่มมีความพิการ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDIAG_DESC
        '
        Me.txtDIAG_DESC.Location = New System.Drawing.Point(306, 98)
        Me.txtDIAG_DESC.Name = "txtDIAG_DESC"
        Me.txtDIAG_DESC.Size = New System.Drawing.Size(493, 25)
        Me.txtDIAG_DESC.TabIndex = 5
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 102)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(227, 17)
        Me.Label28.TabIndex = 872
        Me.Label28.Text = "รหัสโรคหรือการบาดเจ็บสาเหตุของความพิการ"
        '
        'txtDIAGCODE
        '
        Me.txtDIAGCODE.Location = New System.Drawing.Point(244, 98)
        Me.txtDIAGCODE.Name = "txtDIAGCODE"
        Me.txtDIAGCODE.Size = New System.Drawing.Size(56, 25)
        Me.txtDIAGCODE.TabIndex = 4
        Me.txtDIAGCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDIAGCODE, "DIAGCODE")
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(341, 155)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker2.TabIndex = 871
        Me.DateTimePicker2.Visible = False
        '
        'txtDATE_DETECT
        '
        Me.txtDATE_DETECT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DETECT.Location = New System.Drawing.Point(245, 127)
        Me.txtDATE_DETECT.Mask = "00/00/0000"
        Me.txtDATE_DETECT.Name = "txtDATE_DETECT"
        Me.txtDATE_DETECT.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DETECT.TabIndex = 6
        Me.txtDATE_DETECT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DETECT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDATE_DETECT, "DATE_DETECT")
        Me.txtDATE_DETECT.ValidatingType = GetType(Date)
        '
        'cmdDATE_DETECT
        '
        Me.cmdDATE_DETECT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_DETECT.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_DETECT.Location = New System.Drawing.Point(516, 126)
        Me.cmdDATE_DETECT.Name = "cmdDATE_DETECT"
        Me.cmdDATE_DETECT.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_DETECT.TabIndex = 870
        Me.cmdDATE_DETECT.UseVisualStyleBackColor = True
        Me.cmdDATE_DETECT.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(119, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 17)
        Me.Label2.TabIndex = 868
        Me.Label2.Text = "วันที่ตรวจพบความพิการ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(15, 356)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 894
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 375)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 17)
        Me.Label16.TabIndex = 893
        Me.Label16.Text = "รายชื่อผู้พิการ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 401)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(839, 205)
        Me.ListView1.TabIndex = 892
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(582, 612)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(113, 17)
        Me.Label23.TabIndex = 904
        Me.Label23.Text = "คนนอกเขตรับผิดชอบ"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.LightPink
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel5.Location = New System.Drawing.Point(557, 609)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(19, 19)
        Me.Panel5.TabIndex = 903
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(718, 612)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(135, 17)
        Me.Label21.TabIndex = 900
        Me.Label21.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Orange
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(696, 609)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(19, 19)
        Me.Panel3.TabIndex = 899
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 610)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 17)
        Me.Label17.TabIndex = 898
        Me.Label17.Text = "จำนวน"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmdPrintReport2)
        Me.GroupBox3.Controls.Add(Me.cmdProcess)
        Me.GroupBox3.Controls.Add(Me.cboVillage)
        Me.GroupBox3.Controls.Add(Me.chkVill)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(854, 323)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(142, 283)
        Me.GroupBox3.TabIndex = 905
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "เงื่อนไข"
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport2.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport2.Location = New System.Drawing.Point(12, 239)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(120, 35)
        Me.cmdPrintReport2.TabIndex = 913
        Me.cmdPrintReport2.Text = "พิมพ์รายชื่อ"
        Me.cmdPrintReport2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Image = My.Resources.Resources.a_process
        Me.cmdProcess.Location = New System.Drawing.Point(11, 200)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(121, 35)
        Me.cmdProcess.TabIndex = 856
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'cboVillage
        '
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(10, 172)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(121, 25)
        Me.cboVillage.TabIndex = 855
        '
        'chkVill
        '
        Me.chkVill.AutoSize = True
        Me.chkVill.Location = New System.Drawing.Point(10, 147)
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
        Me.DateTimePicker1.Location = New System.Drawing.Point(106, 78)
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
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 840
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ListView5
        '
        Me.ListView5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(253, 256)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(555, 247)
        Me.ListView5.TabIndex = 894
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(760, 360)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 897
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(714, 361)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 895
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(807, 360)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 896
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(862, 96)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(123, 35)
        Me.cmdDataError.TabIndex = 848
        Me.cmdDataError.Text = "  ข้อมูล Error"
        Me.cmdDataError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(862, 56)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(123, 35)
        Me.cmdSearhFromHome.TabIndex = 845
        Me.cmdSearhFromHome.Text = "  ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(745, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 847
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.woman
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(745, 17)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 846
        Me.PictureBox2.TabStop = False
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(862, 18)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 35)
        Me.cmdDetail.TabIndex = 844
        Me.cmdDetail.Text = "รายละเอียดบุคคล"
        Me.cmdDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'cmdProcSearch
        '
        Me.cmdProcSearch.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdProcSearch.Image = My.Resources.Resources.a_search
        Me.cmdProcSearch.Location = New System.Drawing.Point(630, 184)
        Me.cmdProcSearch.Name = "cmdProcSearch"
        Me.cmdProcSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdProcSearch.TabIndex = 983
        Me.cmdProcSearch.UseVisualStyleBackColor = True
        '
        'lblCareGiver
        '
        Me.lblCareGiver.BackColor = System.Drawing.Color.White
        Me.lblCareGiver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCareGiver.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCareGiver.Location = New System.Drawing.Point(346, 185)
        Me.lblCareGiver.Name = "lblCareGiver"
        Me.lblCareGiver.Size = New System.Drawing.Size(278, 24)
        Me.lblCareGiver.TabIndex = 982
        Me.lblCareGiver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCareGiver
        '
        Me.txtCareGiver.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCareGiver.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCareGiver.Location = New System.Drawing.Point(254, 317)
        Me.txtCareGiver.Name = "txtCareGiver"
        Me.txtCareGiver.Size = New System.Drawing.Size(98, 25)
        Me.txtCareGiver.TabIndex = 980
        Me.txtCareGiver.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(158, 320)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 17)
        Me.Label18.TabIndex = 981
        Me.Label18.Text = "ผู้ดูแลในครอบครัว"
        '
        'frmDisability
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.ListView5)
        Me.Controls.Add(Me.txtCareGiver)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.lblErrorCode)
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
        Me.Name = "frmDisability"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ลงทะเบียนผู้พิการ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
