Partial Class frmSmokeRegister
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmokeRegister))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblREGISTER_NO = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSMOKE_FIRST = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optSMOKE_FIRST2 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_FIRST4 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_FIRST1 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_FIRST3 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCHILD = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSMOKE_DAY = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSMOKE_TYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtSMOKE_YEAR = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optSMOKE_TYPE3 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_TYPE2 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_TYPE1 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtINCOME = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optINCOME6 = New System.Windows.Forms.RadioButton()
        Me.optINCOME5 = New System.Windows.Forms.RadioButton()
        Me.optINCOME4 = New System.Windows.Forms.RadioButton()
        Me.optINCOME3 = New System.Windows.Forms.RadioButton()
        Me.optINCOME2 = New System.Windows.Forms.RadioButton()
        Me.optINCOME1 = New System.Windows.Forms.RadioButton()
        Me.txtCHRONIC_OTHER = New System.Windows.Forms.TextBox()
        Me.chkCHRONIC10 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC9 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC8 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC7 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC6 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC5 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC4 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC3 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC2 = New System.Windows.Forms.CheckBox()
        Me.chkCHRONIC1 = New System.Windows.Forms.CheckBox()
        Me.optALCOHOL3 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL2 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL1 = New System.Windows.Forms.RadioButton()
        Me.txtALCOHOL = New System.Windows.Forms.MaskedTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.txtREFER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.chkDRUG8 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG7 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG6 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG5 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG4 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG3 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG2 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG1 = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtCARE = New System.Windows.Forms.MaskedTextBox()
        Me.txtREADY = New System.Windows.Forms.MaskedTextBox()
        Me.cboCARE = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboREADY = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPLUSE = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCO = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblREGISTER_NO)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSMOKE_FIRST)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtCHILD)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtSMOKE_DAY)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtSMOKE_TYPE)
        Me.GroupBox2.Controls.Add(Me.txtSMOKE_YEAR)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtINCOME)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.txtCHRONIC_OTHER)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC10)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC9)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC8)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC7)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC6)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC5)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC4)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC3)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC2)
        Me.GroupBox2.Controls.Add(Me.chkCHRONIC1)
        Me.GroupBox2.Controls.Add(Me.optALCOHOL3)
        Me.GroupBox2.Controls.Add(Me.optALCOHOL2)
        Me.GroupBox2.Controls.Add(Me.optALCOHOL1)
        Me.GroupBox2.Controls.Add(Me.txtALCOHOL)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(833, 376)
        Me.GroupBox2.TabIndex = 750
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลทั่วไป"
        '
        'lblREGISTER_NO
        '
        Me.lblREGISTER_NO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblREGISTER_NO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREGISTER_NO.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblREGISTER_NO.Location = New System.Drawing.Point(712, 20)
        Me.lblREGISTER_NO.Name = "lblREGISTER_NO"
        Me.lblREGISTER_NO.Size = New System.Drawing.Size(98, 24)
        Me.lblREGISTER_NO.TabIndex = 838
        Me.lblREGISTER_NO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(632, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 17)
        Me.Label5.TabIndex = 837
        Me.Label5.Text = "ทะเบียนเลขที่"
        '
        'txtSMOKE_FIRST
        '
        Me.txtSMOKE_FIRST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSMOKE_FIRST.HidePromptOnLeave = True
        Me.txtSMOKE_FIRST.Location = New System.Drawing.Point(178, 329)
        Me.txtSMOKE_FIRST.Mask = "0"
        Me.txtSMOKE_FIRST.Name = "txtSMOKE_FIRST"
        Me.txtSMOKE_FIRST.Size = New System.Drawing.Size(24, 25)
        Me.txtSMOKE_FIRST.TabIndex = 836
        Me.txtSMOKE_FIRST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSMOKE_FIRST.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(51, 332)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 17)
        Me.Label3.TabIndex = 834
        Me.Label3.Text = "สูบมวบแรกหลังตื่นนอน"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optSMOKE_FIRST2)
        Me.Panel3.Controls.Add(Me.optSMOKE_FIRST4)
        Me.Panel3.Controls.Add(Me.optSMOKE_FIRST1)
        Me.Panel3.Controls.Add(Me.optSMOKE_FIRST3)
        Me.Panel3.Location = New System.Drawing.Point(216, 324)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(594, 33)
        Me.Panel3.TabIndex = 835
        '
        'optSMOKE_FIRST2
        '
        Me.optSMOKE_FIRST2.AutoSize = True
        Me.optSMOKE_FIRST2.Location = New System.Drawing.Point(149, 6)
        Me.optSMOKE_FIRST2.Name = "optSMOKE_FIRST2"
        Me.optSMOKE_FIRST2.Size = New System.Drawing.Size(108, 21)
        Me.optSMOKE_FIRST2.TabIndex = 824
        Me.optSMOKE_FIRST2.TabStop = True
        Me.optSMOKE_FIRST2.Text = "2) 30 - 60 นาที"
        Me.optSMOKE_FIRST2.UseVisualStyleBackColor = True
        '
        'optSMOKE_FIRST4
        '
        Me.optSMOKE_FIRST4.AutoSize = True
        Me.optSMOKE_FIRST4.Location = New System.Drawing.Point(407, 6)
        Me.optSMOKE_FIRST4.Name = "optSMOKE_FIRST4"
        Me.optSMOKE_FIRST4.Size = New System.Drawing.Size(119, 21)
        Me.optSMOKE_FIRST4.TabIndex = 826
        Me.optSMOKE_FIRST4.TabStop = True
        Me.optSMOKE_FIRST4.Text = "4) น้อยกว่า 5 นาที"
        Me.optSMOKE_FIRST4.UseVisualStyleBackColor = True
        '
        'optSMOKE_FIRST1
        '
        Me.optSMOKE_FIRST1.AutoSize = True
        Me.optSMOKE_FIRST1.Location = New System.Drawing.Point(3, 6)
        Me.optSMOKE_FIRST1.Name = "optSMOKE_FIRST1"
        Me.optSMOKE_FIRST1.Size = New System.Drawing.Size(126, 21)
        Me.optSMOKE_FIRST1.TabIndex = 823
        Me.optSMOKE_FIRST1.TabStop = True
        Me.optSMOKE_FIRST1.Text = "1) นานกว่า 60 นาที"
        Me.optSMOKE_FIRST1.UseVisualStyleBackColor = True
        '
        'optSMOKE_FIRST3
        '
        Me.optSMOKE_FIRST3.AutoSize = True
        Me.optSMOKE_FIRST3.Location = New System.Drawing.Point(285, 6)
        Me.optSMOKE_FIRST3.Name = "optSMOKE_FIRST3"
        Me.optSMOKE_FIRST3.Size = New System.Drawing.Size(108, 21)
        Me.optSMOKE_FIRST3.TabIndex = 825
        Me.optSMOKE_FIRST3.TabStop = True
        Me.optSMOKE_FIRST3.Text = "3) 10 - 30 นาที"
        Me.optSMOKE_FIRST3.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(273, 21)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 833
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(178, 21)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 830
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(64, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 17)
        Me.Label1.TabIndex = 831
        Me.Label1.Text = "วันที่เข้ารับการบำบัด"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(233, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 17)
        Me.Label4.TabIndex = 757
        Me.Label4.Text = "คน"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(477, 302)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 17)
        Me.Label15.TabIndex = 829
        Me.Label15.Text = "มวน/วัน"
        '
        'txtCHILD
        '
        Me.txtCHILD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHILD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHILD.Location = New System.Drawing.Point(178, 51)
        Me.txtCHILD.Name = "txtCHILD"
        Me.txtCHILD.Size = New System.Drawing.Size(49, 25)
        Me.txtCHILD.TabIndex = 756
        Me.txtCHILD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(107, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 17)
        Me.Label2.TabIndex = 755
        Me.Label2.Text = "จำนวนบุตร"
        '
        'txtSMOKE_DAY
        '
        Me.txtSMOKE_DAY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSMOKE_DAY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMOKE_DAY.Location = New System.Drawing.Point(422, 298)
        Me.txtSMOKE_DAY.Name = "txtSMOKE_DAY"
        Me.txtSMOKE_DAY.Size = New System.Drawing.Size(49, 25)
        Me.txtSMOKE_DAY.TabIndex = 828
        Me.txtSMOKE_DAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(352, 302)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 17)
        Me.Label16.TabIndex = 827
        Me.Label16.Text = "จำนวนที่สูบ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(233, 302)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 17)
        Me.Label13.TabIndex = 696
        Me.Label13.Text = "ปี"
        '
        'txtSMOKE_TYPE
        '
        Me.txtSMOKE_TYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSMOKE_TYPE.HidePromptOnLeave = True
        Me.txtSMOKE_TYPE.Location = New System.Drawing.Point(178, 270)
        Me.txtSMOKE_TYPE.Mask = "0"
        Me.txtSMOKE_TYPE.Name = "txtSMOKE_TYPE"
        Me.txtSMOKE_TYPE.Size = New System.Drawing.Size(24, 25)
        Me.txtSMOKE_TYPE.TabIndex = 826
        Me.txtSMOKE_TYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSMOKE_TYPE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtSMOKE_YEAR
        '
        Me.txtSMOKE_YEAR.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSMOKE_YEAR.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMOKE_YEAR.Location = New System.Drawing.Point(178, 298)
        Me.txtSMOKE_YEAR.Name = "txtSMOKE_YEAR"
        Me.txtSMOKE_YEAR.Size = New System.Drawing.Size(49, 25)
        Me.txtSMOKE_YEAR.TabIndex = 695
        Me.txtSMOKE_YEAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(86, 302)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 17)
        Me.Label14.TabIndex = 694
        Me.Label14.Text = "ระยะเวลาการสูบ"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optSMOKE_TYPE3)
        Me.Panel2.Controls.Add(Me.optSMOKE_TYPE2)
        Me.Panel2.Controls.Add(Me.optSMOKE_TYPE1)
        Me.Panel2.Location = New System.Drawing.Point(216, 265)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(594, 34)
        Me.Panel2.TabIndex = 825
        '
        'optSMOKE_TYPE3
        '
        Me.optSMOKE_TYPE3.AutoSize = True
        Me.optSMOKE_TYPE3.Location = New System.Drawing.Point(222, 6)
        Me.optSMOKE_TYPE3.Name = "optSMOKE_TYPE3"
        Me.optSMOKE_TYPE3.Size = New System.Drawing.Size(62, 21)
        Me.optSMOKE_TYPE3.TabIndex = 825
        Me.optSMOKE_TYPE3.TabStop = True
        Me.optSMOKE_TYPE3.Text = "3) อื่นๆ"
        Me.optSMOKE_TYPE3.UseVisualStyleBackColor = True
        '
        'optSMOKE_TYPE2
        '
        Me.optSMOKE_TYPE2.AutoSize = True
        Me.optSMOKE_TYPE2.Location = New System.Drawing.Point(110, 6)
        Me.optSMOKE_TYPE2.Name = "optSMOKE_TYPE2"
        Me.optSMOKE_TYPE2.Size = New System.Drawing.Size(77, 21)
        Me.optSMOKE_TYPE2.TabIndex = 824
        Me.optSMOKE_TYPE2.TabStop = True
        Me.optSMOKE_TYPE2.Text = "2) มวนเอง"
        Me.optSMOKE_TYPE2.UseVisualStyleBackColor = True
        '
        'optSMOKE_TYPE1
        '
        Me.optSMOKE_TYPE1.AutoSize = True
        Me.optSMOKE_TYPE1.Location = New System.Drawing.Point(3, 6)
        Me.optSMOKE_TYPE1.Name = "optSMOKE_TYPE1"
        Me.optSMOKE_TYPE1.Size = New System.Drawing.Size(81, 21)
        Me.optSMOKE_TYPE1.TabIndex = 823
        Me.optSMOKE_TYPE1.TabStop = True
        Me.optSMOKE_TYPE1.Text = "1) ก้นกรอง"
        Me.optSMOKE_TYPE1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 273)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 17)
        Me.Label8.TabIndex = 824
        Me.Label8.Text = "ประวัติการสูบบุหรี่ (ชนิดบุหรี่)"
        '
        'txtINCOME
        '
        Me.txtINCOME.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINCOME.HidePromptOnLeave = True
        Me.txtINCOME.Location = New System.Drawing.Point(178, 204)
        Me.txtINCOME.Mask = "0"
        Me.txtINCOME.Name = "txtINCOME"
        Me.txtINCOME.Size = New System.Drawing.Size(24, 25)
        Me.txtINCOME.TabIndex = 823
        Me.txtINCOME.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINCOME.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optINCOME6)
        Me.Panel1.Controls.Add(Me.optINCOME5)
        Me.Panel1.Controls.Add(Me.optINCOME4)
        Me.Panel1.Controls.Add(Me.optINCOME3)
        Me.Panel1.Controls.Add(Me.optINCOME2)
        Me.Panel1.Controls.Add(Me.optINCOME1)
        Me.Panel1.Location = New System.Drawing.Point(216, 199)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 60)
        Me.Panel1.TabIndex = 822
        '
        'optINCOME6
        '
        Me.optINCOME6.AutoSize = True
        Me.optINCOME6.Location = New System.Drawing.Point(393, 31)
        Me.optINCOME6.Name = "optINCOME6"
        Me.optINCOME6.Size = New System.Drawing.Size(172, 21)
        Me.optINCOME6.TabIndex = 828
        Me.optINCOME6.TabStop = True
        Me.optINCOME6.Text = "6) น้อยกว่า 5,000 บาท/เดือน"
        Me.optINCOME6.UseVisualStyleBackColor = True
        '
        'optINCOME5
        '
        Me.optINCOME5.AutoSize = True
        Me.optINCOME5.Location = New System.Drawing.Point(199, 31)
        Me.optINCOME5.Name = "optINCOME5"
        Me.optINCOME5.Size = New System.Drawing.Size(171, 21)
        Me.optINCOME5.TabIndex = 827
        Me.optINCOME5.TabStop = True
        Me.optINCOME5.Text = "5) 5,001 - 7,500 บาท/เดือน"
        Me.optINCOME5.UseVisualStyleBackColor = True
        '
        'optINCOME4
        '
        Me.optINCOME4.AutoSize = True
        Me.optINCOME4.Location = New System.Drawing.Point(3, 31)
        Me.optINCOME4.Name = "optINCOME4"
        Me.optINCOME4.Size = New System.Drawing.Size(178, 21)
        Me.optINCOME4.TabIndex = 826
        Me.optINCOME4.TabStop = True
        Me.optINCOME4.Text = "4) 7,501 - 10,000 บาท/เดือน"
        Me.optINCOME4.UseVisualStyleBackColor = True
        '
        'optINCOME3
        '
        Me.optINCOME3.AutoSize = True
        Me.optINCOME3.Location = New System.Drawing.Point(393, 6)
        Me.optINCOME3.Name = "optINCOME3"
        Me.optINCOME3.Size = New System.Drawing.Size(185, 21)
        Me.optINCOME3.TabIndex = 825
        Me.optINCOME3.TabStop = True
        Me.optINCOME3.Text = "3) 10,001 - 25,000 บาท/เดือน"
        Me.optINCOME3.UseVisualStyleBackColor = True
        '
        'optINCOME2
        '
        Me.optINCOME2.AutoSize = True
        Me.optINCOME2.Location = New System.Drawing.Point(199, 6)
        Me.optINCOME2.Name = "optINCOME2"
        Me.optINCOME2.Size = New System.Drawing.Size(185, 21)
        Me.optINCOME2.TabIndex = 824
        Me.optINCOME2.TabStop = True
        Me.optINCOME2.Text = "2) 25,001 - 50,000 บาท/เดือน"
        Me.optINCOME2.UseVisualStyleBackColor = True
        '
        'optINCOME1
        '
        Me.optINCOME1.AutoSize = True
        Me.optINCOME1.Location = New System.Drawing.Point(3, 6)
        Me.optINCOME1.Name = "optINCOME1"
        Me.optINCOME1.Size = New System.Drawing.Size(192, 21)
        Me.optINCOME1.TabIndex = 823
        Me.optINCOME1.TabStop = True
        Me.optINCOME1.Text = "1) 50,001 - 100,000 บาท/เดือน"
        Me.optINCOME1.UseVisualStyleBackColor = True
        '
        'txtCHRONIC_OTHER
        '
        Me.txtCHRONIC_OTHER.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHRONIC_OTHER.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHRONIC_OTHER.Location = New System.Drawing.Point(262, 172)
        Me.txtCHRONIC_OTHER.Name = "txtCHRONIC_OTHER"
        Me.txtCHRONIC_OTHER.Size = New System.Drawing.Size(479, 25)
        Me.txtCHRONIC_OTHER.TabIndex = 694
        Me.txtCHRONIC_OTHER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkCHRONIC10
        '
        Me.chkCHRONIC10.AutoSize = True
        Me.chkCHRONIC10.Location = New System.Drawing.Point(178, 174)
        Me.chkCHRONIC10.Name = "chkCHRONIC10"
        Me.chkCHRONIC10.Size = New System.Drawing.Size(77, 21)
        Me.chkCHRONIC10.TabIndex = 821
        Me.chkCHRONIC10.Text = "อื่นๆ (ระบุ)"
        Me.chkCHRONIC10.UseVisualStyleBackColor = True
        '
        'chkCHRONIC9
        '
        Me.chkCHRONIC9.AutoSize = True
        Me.chkCHRONIC9.Location = New System.Drawing.Point(551, 144)
        Me.chkCHRONIC9.Name = "chkCHRONIC9"
        Me.chkCHRONIC9.Size = New System.Drawing.Size(124, 21)
        Me.chkCHRONIC9.TabIndex = 820
        Me.chkCHRONIC9.Text = "โรคหลอดเลือดสมอง"
        Me.chkCHRONIC9.UseVisualStyleBackColor = True
        '
        'chkCHRONIC8
        '
        Me.chkCHRONIC8.AutoSize = True
        Me.chkCHRONIC8.Location = New System.Drawing.Point(438, 142)
        Me.chkCHRONIC8.Name = "chkCHRONIC8"
        Me.chkCHRONIC8.Size = New System.Drawing.Size(82, 21)
        Me.chkCHRONIC8.TabIndex = 819
        Me.chkCHRONIC8.Text = "โรคหอบหืด"
        Me.chkCHRONIC8.UseVisualStyleBackColor = True
        '
        'chkCHRONIC7
        '
        Me.chkCHRONIC7.AutoSize = True
        Me.chkCHRONIC7.Location = New System.Drawing.Point(337, 142)
        Me.chkCHRONIC7.Name = "chkCHRONIC7"
        Me.chkCHRONIC7.Size = New System.Drawing.Size(89, 21)
        Me.chkCHRONIC7.TabIndex = 818
        Me.chkCHRONIC7.Text = "ถุงลมโป่งพอง"
        Me.chkCHRONIC7.UseVisualStyleBackColor = True
        '
        'chkCHRONIC6
        '
        Me.chkCHRONIC6.AutoSize = True
        Me.chkCHRONIC6.Location = New System.Drawing.Point(178, 142)
        Me.chkCHRONIC6.Name = "chkCHRONIC6"
        Me.chkCHRONIC6.Size = New System.Drawing.Size(73, 21)
        Me.chkCHRONIC6.TabIndex = 817
        Me.chkCHRONIC6.Text = "มะเร็งปอด"
        Me.chkCHRONIC6.UseVisualStyleBackColor = True
        '
        'chkCHRONIC5
        '
        Me.chkCHRONIC5.AutoSize = True
        Me.chkCHRONIC5.Location = New System.Drawing.Point(691, 115)
        Me.chkCHRONIC5.Name = "chkCHRONIC5"
        Me.chkCHRONIC5.Size = New System.Drawing.Size(61, 21)
        Me.chkCHRONIC5.TabIndex = 816
        Me.chkCHRONIC5.Text = "วัณโรค"
        Me.chkCHRONIC5.UseVisualStyleBackColor = True
        '
        'chkCHRONIC4
        '
        Me.chkCHRONIC4.AutoSize = True
        Me.chkCHRONIC4.Location = New System.Drawing.Point(551, 115)
        Me.chkCHRONIC4.Name = "chkCHRONIC4"
        Me.chkCHRONIC4.Size = New System.Drawing.Size(122, 21)
        Me.chkCHRONIC4.TabIndex = 815
        Me.chkCHRONIC4.Text = "โรคหลอดเลือดหัวใจ"
        Me.chkCHRONIC4.UseVisualStyleBackColor = True
        '
        'chkCHRONIC3
        '
        Me.chkCHRONIC3.AutoSize = True
        Me.chkCHRONIC3.Location = New System.Drawing.Point(438, 115)
        Me.chkCHRONIC3.Name = "chkCHRONIC3"
        Me.chkCHRONIC3.Size = New System.Drawing.Size(105, 21)
        Me.chkCHRONIC3.TabIndex = 814
        Me.chkCHRONIC3.Text = "ความดันโลหิตสูง"
        Me.chkCHRONIC3.UseVisualStyleBackColor = True
        '
        'chkCHRONIC2
        '
        Me.chkCHRONIC2.AutoSize = True
        Me.chkCHRONIC2.Location = New System.Drawing.Point(337, 114)
        Me.chkCHRONIC2.Name = "chkCHRONIC2"
        Me.chkCHRONIC2.Size = New System.Drawing.Size(71, 21)
        Me.chkCHRONIC2.TabIndex = 813
        Me.chkCHRONIC2.Text = "เบาหวาน"
        Me.chkCHRONIC2.UseVisualStyleBackColor = True
        '
        'chkCHRONIC1
        '
        Me.chkCHRONIC1.AutoSize = True
        Me.chkCHRONIC1.Location = New System.Drawing.Point(178, 115)
        Me.chkCHRONIC1.Name = "chkCHRONIC1"
        Me.chkCHRONIC1.Size = New System.Drawing.Size(149, 21)
        Me.chkCHRONIC1.TabIndex = 812
        Me.chkCHRONIC1.Text = "ไม่มีโรค (ร่างกายแข็งแรง)"
        Me.chkCHRONIC1.UseVisualStyleBackColor = True
        '
        'optALCOHOL3
        '
        Me.optALCOHOL3.AutoSize = True
        Me.optALCOHOL3.Location = New System.Drawing.Point(376, 81)
        Me.optALCOHOL3.Name = "optALCOHOL3"
        Me.optALCOHOL3.Size = New System.Drawing.Size(84, 21)
        Me.optALCOHOL3.TabIndex = 811
        Me.optALCOHOL3.TabStop = True
        Me.optALCOHOL3.Text = "3) ไม่ดื่มเลย"
        Me.optALCOHOL3.UseVisualStyleBackColor = True
        '
        'optALCOHOL2
        '
        Me.optALCOHOL2.AutoSize = True
        Me.optALCOHOL2.Location = New System.Drawing.Point(277, 81)
        Me.optALCOHOL2.Name = "optALCOHOL2"
        Me.optALCOHOL2.Size = New System.Drawing.Size(91, 21)
        Me.optALCOHOL2.TabIndex = 810
        Me.optALCOHOL2.TabStop = True
        Me.optALCOHOL2.Text = "2) ดื่มบางครั้ง"
        Me.optALCOHOL2.UseVisualStyleBackColor = True
        '
        'optALCOHOL1
        '
        Me.optALCOHOL1.AutoSize = True
        Me.optALCOHOL1.Location = New System.Drawing.Point(216, 81)
        Me.optALCOHOL1.Name = "optALCOHOL1"
        Me.optALCOHOL1.Size = New System.Drawing.Size(55, 21)
        Me.optALCOHOL1.TabIndex = 809
        Me.optALCOHOL1.TabStop = True
        Me.optALCOHOL1.Text = "1) ดื่ม"
        Me.optALCOHOL1.UseVisualStyleBackColor = True
        '
        'txtALCOHOL
        '
        Me.txtALCOHOL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALCOHOL.HidePromptOnLeave = True
        Me.txtALCOHOL.Location = New System.Drawing.Point(178, 79)
        Me.txtALCOHOL.Mask = "0"
        Me.txtALCOHOL.Name = "txtALCOHOL"
        Me.txtALCOHOL.Size = New System.Drawing.Size(24, 25)
        Me.txtALCOHOL.TabIndex = 694
        Me.txtALCOHOL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALCOHOL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(133, 207)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(37, 17)
        Me.Label39.TabIndex = 806
        Me.Label39.Text = "รายได้"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(101, 115)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(69, 17)
        Me.Label33.TabIndex = 775
        Me.Label33.Text = "โรคประจำตัว"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(28, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 17)
        Me.Label9.TabIndex = 771
        Me.Label9.Text = "ดื่มสุรา/เครื่องดื่มแอลกอฮอร์"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox3.Controls.Add(Me.txtREFER)
        Me.GroupBox3.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox3.Controls.Add(Me.txtPR)
        Me.GroupBox3.Controls.Add(Me.chkDRUG8)
        Me.GroupBox3.Controls.Add(Me.chkDRUG7)
        Me.GroupBox3.Controls.Add(Me.chkDRUG6)
        Me.GroupBox3.Controls.Add(Me.chkDRUG5)
        Me.GroupBox3.Controls.Add(Me.chkDRUG4)
        Me.GroupBox3.Controls.Add(Me.chkDRUG3)
        Me.GroupBox3.Controls.Add(Me.chkDRUG2)
        Me.GroupBox3.Controls.Add(Me.chkDRUG1)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtCARE)
        Me.GroupBox3.Controls.Add(Me.txtREADY)
        Me.GroupBox3.Controls.Add(Me.cboCARE)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.cboREADY)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtPLUSE)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtDBP)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtSBP)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtCO)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 396)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(833, 225)
        Me.GroupBox3.TabIndex = 751
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ประวัติการรักษา"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(82, 158)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 17)
        Me.Label7.TabIndex = 861
        Me.Label7.Text = "เหตุผลการส่งต่อ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(107, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 17)
        Me.Label6.TabIndex = 878
        Me.Label6.Text = "ผู้ให้บริการ"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(176, 186)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(126, 25)
        Me.txtPROVIDER.TabIndex = 877
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtREFER
        '
        Me.txtREFER.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtREFER.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtREFER.Location = New System.Drawing.Point(176, 154)
        Me.txtREFER.Name = "txtREFER"
        Me.txtREFER.Size = New System.Drawing.Size(479, 25)
        Me.txtREFER.TabIndex = 839
        Me.txtREFER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(308, 186)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(347, 25)
        Me.cboPROVIDER.TabIndex = 879
        '
        'txtPR
        '
        Me.txtPR.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPR.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPR.Location = New System.Drawing.Point(609, 19)
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(46, 25)
        Me.txtPR.TabIndex = 860
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkDRUG8
        '
        Me.chkDRUG8.AutoSize = True
        Me.chkDRUG8.Location = New System.Drawing.Point(584, 131)
        Me.chkDRUG8.Name = "chkDRUG8"
        Me.chkDRUG8.Size = New System.Drawing.Size(48, 21)
        Me.chkDRUG8.TabIndex = 859
        Me.chkDRUG8.Text = "อื่นๆ"
        Me.chkDRUG8.UseVisualStyleBackColor = True
        '
        'chkDRUG7
        '
        Me.chkDRUG7.AutoSize = True
        Me.chkDRUG7.Location = New System.Drawing.Point(474, 131)
        Me.chkDRUG7.Name = "chkDRUG7"
        Me.chkDRUG7.Size = New System.Drawing.Size(95, 21)
        Me.chkDRUG7.TabIndex = 858
        Me.chkDRUG7.Text = "น้ำยาบ้วนปาก"
        Me.chkDRUG7.UseVisualStyleBackColor = True
        '
        'chkDRUG6
        '
        Me.chkDRUG6.AutoSize = True
        Me.chkDRUG6.Location = New System.Drawing.Point(338, 131)
        Me.chkDRUG6.Name = "chkDRUG6"
        Me.chkDRUG6.Size = New System.Drawing.Size(107, 21)
        Me.chkDRUG6.TabIndex = 857
        Me.chkDRUG6.Text = "ชาหญ้าดอกขาว"
        Me.chkDRUG6.UseVisualStyleBackColor = True
        '
        'chkDRUG5
        '
        Me.chkDRUG5.AutoSize = True
        Me.chkDRUG5.Location = New System.Drawing.Point(176, 131)
        Me.chkDRUG5.Name = "chkDRUG5"
        Me.chkDRUG5.Size = New System.Drawing.Size(83, 21)
        Me.chkDRUG5.TabIndex = 856
        Me.chkDRUG5.Text = "Vareniclin"
        Me.chkDRUG5.UseVisualStyleBackColor = True
        '
        'chkDRUG4
        '
        Me.chkDRUG4.AutoSize = True
        Me.chkDRUG4.Location = New System.Drawing.Point(584, 105)
        Me.chkDRUG4.Name = "chkDRUG4"
        Me.chkDRUG4.Size = New System.Drawing.Size(87, 21)
        Me.chkDRUG4.TabIndex = 854
        Me.chkDRUG4.Text = "Nortiprine"
        Me.chkDRUG4.UseVisualStyleBackColor = True
        '
        'chkDRUG3
        '
        Me.chkDRUG3.AutoSize = True
        Me.chkDRUG3.Location = New System.Drawing.Point(474, 103)
        Me.chkDRUG3.Name = "chkDRUG3"
        Me.chkDRUG3.Size = New System.Drawing.Size(88, 21)
        Me.chkDRUG3.TabIndex = 853
        Me.chkDRUG3.Text = "Bupropion"
        Me.chkDRUG3.UseVisualStyleBackColor = True
        '
        'chkDRUG2
        '
        Me.chkDRUG2.AutoSize = True
        Me.chkDRUG2.Location = New System.Drawing.Point(338, 103)
        Me.chkDRUG2.Name = "chkDRUG2"
        Me.chkDRUG2.Size = New System.Drawing.Size(101, 21)
        Me.chkDRUG2.TabIndex = 852
        Me.chkDRUG2.Text = "แผ่นแปะนิโคติน"
        Me.chkDRUG2.UseVisualStyleBackColor = True
        '
        'chkDRUG1
        '
        Me.chkDRUG1.AutoSize = True
        Me.chkDRUG1.Location = New System.Drawing.Point(176, 104)
        Me.chkDRUG1.Name = "chkDRUG1"
        Me.chkDRUG1.Size = New System.Drawing.Size(114, 21)
        Me.chkDRUG1.TabIndex = 851
        Me.chkDRUG1.Text = "หมากฝรั่งนิโคมาย"
        Me.chkDRUG1.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(88, 105)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 17)
        Me.Label28.TabIndex = 850
        Me.Label28.Text = "ยาช่วยเลิกบุหรี่"
        '
        'txtCARE
        '
        Me.txtCARE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCARE.HidePromptOnLeave = True
        Me.txtCARE.Location = New System.Drawing.Point(176, 75)
        Me.txtCARE.Mask = "0"
        Me.txtCARE.Name = "txtCARE"
        Me.txtCARE.Size = New System.Drawing.Size(49, 25)
        Me.txtCARE.TabIndex = 849
        Me.txtCARE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCARE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtREADY
        '
        Me.txtREADY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtREADY.HidePromptOnLeave = True
        Me.txtREADY.Location = New System.Drawing.Point(176, 47)
        Me.txtREADY.Mask = "0"
        Me.txtREADY.Name = "txtREADY"
        Me.txtREADY.Size = New System.Drawing.Size(49, 25)
        Me.txtREADY.TabIndex = 830
        Me.txtREADY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtREADY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboCARE
        '
        Me.cboCARE.FormattingEnabled = True
        Me.cboCARE.Items.AddRange(New Object() {"1. ให้คำปรึกษาแบบสั้น (< 5 นาที)", "2. ให้คำปรึกษาแบบสั้น+ยาช่วยเลิกบุหรี่", "3. ให้คำปรึกษา (15 - 20 นาที)", "4. ให้คำปรึกษา + ยาช่วยเลิกบุหรี่"})
        Me.cboCARE.Location = New System.Drawing.Point(234, 75)
        Me.cboCARE.Name = "cboCARE"
        Me.cboCARE.Size = New System.Drawing.Size(301, 25)
        Me.cboCARE.TabIndex = 848
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(83, 79)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 17)
        Me.Label27.TabIndex = 847
        Me.Label27.Text = "วิธีได้รับการดูแล"
        '
        'cboREADY
        '
        Me.cboREADY.FormattingEnabled = True
        Me.cboREADY.Items.AddRange(New Object() {"1. ไม่สนใจ (Pre-Contemplation)", "2. ลังเลใจ (Comtemplation)", "3. พร้อมที่จะเลิก (Preparation)", "4. ลงมือปฏิบัติ (Action)", "5. ยังคงรักษาสภาพหยุดบุหรี่ (Maintenance)"})
        Me.cboREADY.Location = New System.Drawing.Point(234, 47)
        Me.cboREADY.Name = "cboREADY"
        Me.cboREADY.Size = New System.Drawing.Size(301, 25)
        Me.cboREADY.TabIndex = 845
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(81, 51)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(87, 17)
        Me.Label26.TabIndex = 844
        Me.Label26.Text = "ระดับความพร้อม"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(661, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 17)
        Me.Label23.TabIndex = 842
        Me.Label23.Text = "ครั้ง/นาที"
        '
        'txtPLUSE
        '
        Me.txtPLUSE.AutoSize = True
        Me.txtPLUSE.Location = New System.Drawing.Point(569, 22)
        Me.txtPLUSE.Name = "txtPLUSE"
        Me.txtPLUSE.Size = New System.Drawing.Size(38, 17)
        Me.txtPLUSE.TabIndex = 840
        Me.txtPLUSE.Text = "ชีพจร"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(449, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 17)
        Me.Label22.TabIndex = 839
        Me.Label22.Text = "/"
        '
        'txtDBP
        '
        Me.txtDBP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDBP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDBP.Location = New System.Drawing.Point(464, 19)
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(35, 25)
        Me.txtDBP.TabIndex = 838
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(498, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 17)
        Me.Label20.TabIndex = 837
        Me.Label20.Text = "mmHg"
        '
        'txtSBP
        '
        Me.txtSBP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSBP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSBP.Location = New System.Drawing.Point(411, 19)
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(35, 25)
        Me.txtSBP.TabIndex = 836
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(384, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(22, 17)
        Me.Label21.TabIndex = 835
        Me.Label21.Text = "BP"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(343, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 17)
        Me.Label19.TabIndex = 834
        Me.Label19.Text = "Kgs"
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtWEIGHT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtWEIGHT.Location = New System.Drawing.Point(288, 19)
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(49, 25)
        Me.txtWEIGHT.TabIndex = 833
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(241, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 17)
        Me.Label17.TabIndex = 832
        Me.Label17.Text = "น้ำหนัก"
        '
        'txtCO
        '
        Me.txtCO.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCO.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCO.Location = New System.Drawing.Point(176, 19)
        Me.txtCO.Name = "txtCO"
        Me.txtCO.Size = New System.Drawing.Size(49, 25)
        Me.txtCO.TabIndex = 831
        Me.txtCO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(125, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 17)
        Me.Label18.TabIndex = 830
        Me.Label18.Text = "ค่า CO"
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport1.Enabled = False
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(759, 627)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(86, 32)
        Me.cmdPrintReport1.TabIndex = 876
        Me.cmdPrintReport1.Text = "พิมพ์"
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(676, 627)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(78, 32)
        Me.cmdSave.TabIndex = 754
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelete.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelete.Location = New System.Drawing.Point(609, 634)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(58, 21)
        Me.chkDelete.TabIndex = 862
        Me.chkDelete.Text = "ยกเลิก"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'frmSmokeRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 664)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmokeRegister"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ลงทะเบียนการบำบัดเลิกบุหรี่"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
