Partial Class frmThaiRefer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThaiRefer))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label29 = New System.Windows.Forms.Label
        Me.eet_mask = New System.Windows.Forms.TextBox
        Me.eet_no = New System.Windows.Forms.TextBox
        Me.eet = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.cboClinicSub = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.load_time = New System.Windows.Forms.MaskedTextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtDx_Remark = New System.Windows.Forms.TextBox
        Me.coordinate_nurse = New System.Windows.Forms.CheckBox
        Me.coordinate_doctor = New System.Windows.Forms.CheckBox
        Me.coordinate_no = New System.Windows.Forms.CheckBox
        Me.coordinate_not = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboCause = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboLoads = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboTypept = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboClinic = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboLevel = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSpclty = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.spo24 = New System.Windows.Forms.TextBox
        Me.bp4 = New System.Windows.Forms.TextBox
        Me.rr4 = New System.Windows.Forms.TextBox
        Me.pr4 = New System.Windows.Forms.TextBox
        Me.t4 = New System.Windows.Forms.TextBox
        Me.pupil_l4 = New System.Windows.Forms.TextBox
        Me.pupil_r4 = New System.Windows.Forms.TextBox
        Me.m4 = New System.Windows.Forms.TextBox
        Me.v4 = New System.Windows.Forms.TextBox
        Me.e4 = New System.Windows.Forms.TextBox
        Me.vital_time4 = New System.Windows.Forms.MaskedTextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.spo23 = New System.Windows.Forms.TextBox
        Me.bp3 = New System.Windows.Forms.TextBox
        Me.rr3 = New System.Windows.Forms.TextBox
        Me.pr3 = New System.Windows.Forms.TextBox
        Me.t3 = New System.Windows.Forms.TextBox
        Me.pupil_l3 = New System.Windows.Forms.TextBox
        Me.pupil_r3 = New System.Windows.Forms.TextBox
        Me.m3 = New System.Windows.Forms.TextBox
        Me.v3 = New System.Windows.Forms.TextBox
        Me.e3 = New System.Windows.Forms.TextBox
        Me.vital_time3 = New System.Windows.Forms.MaskedTextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.spo22 = New System.Windows.Forms.TextBox
        Me.bp2 = New System.Windows.Forms.TextBox
        Me.rr2 = New System.Windows.Forms.TextBox
        Me.pr2 = New System.Windows.Forms.TextBox
        Me.t2 = New System.Windows.Forms.TextBox
        Me.pupil_l2 = New System.Windows.Forms.TextBox
        Me.pupil_r2 = New System.Windows.Forms.TextBox
        Me.m2 = New System.Windows.Forms.TextBox
        Me.v2 = New System.Windows.Forms.TextBox
        Me.e2 = New System.Windows.Forms.TextBox
        Me.vital_time2 = New System.Windows.Forms.MaskedTextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.spo21 = New System.Windows.Forms.TextBox
        Me.bp1 = New System.Windows.Forms.TextBox
        Me.rr1 = New System.Windows.Forms.TextBox
        Me.pr1 = New System.Windows.Forms.TextBox
        Me.t1 = New System.Windows.Forms.TextBox
        Me.pupil_l1 = New System.Windows.Forms.TextBox
        Me.pupil_r1 = New System.Windows.Forms.TextBox
        Me.m1 = New System.Windows.Forms.TextBox
        Me.v1 = New System.Windows.Forms.TextBox
        Me.e1 = New System.Windows.Forms.TextBox
        Me.vital_time1 = New System.Windows.Forms.MaskedTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSP02 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtBP = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtRR = New System.Windows.Forms.TextBox
        Me.txtPR = New System.Windows.Forms.TextBox
        Me.txtBTEMP = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtpupil_right = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtpupil_left = New System.Windows.Forms.TextBox
        Me.txtM = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtV = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtE = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboConscious = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdThaiRefer = New System.Windows.Forms.Button
        Me.lblRefer_no = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.txtReferno = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cboDepartment = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cboPttype = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(12, 76)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(796, 405)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.eet_mask)
        Me.TabPage1.Controls.Add(Me.eet_no)
        Me.TabPage1.Controls.Add(Me.eet)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.txtMemo)
        Me.TabPage1.Controls.Add(Me.cboClinicSub)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.DateTimePicker1)
        Me.TabPage1.Controls.Add(Me.load_time)
        Me.TabPage1.Controls.Add(Me.Label89)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.txtDx_Remark)
        Me.TabPage1.Controls.Add(Me.coordinate_nurse)
        Me.TabPage1.Controls.Add(Me.coordinate_doctor)
        Me.TabPage1.Controls.Add(Me.coordinate_no)
        Me.TabPage1.Controls.Add(Me.coordinate_not)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cboCause)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.cboLoads)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cboTypept)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cboClinic)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cboLevel)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cboSpclty)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(788, 375)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลส่งต่อทั่วไป"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(599, 262)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 17)
        Me.Label29.TabIndex = 958
        Me.Label29.Text = "mask"
        '
        'eet_mask
        '
        Me.eet_mask.Location = New System.Drawing.Point(638, 258)
        Me.eet_mask.Name = "eet_mask"
        Me.eet_mask.Size = New System.Drawing.Size(36, 25)
        Me.eet_mask.TabIndex = 957
        Me.eet_mask.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'eet_no
        '
        Me.eet_no.Location = New System.Drawing.Point(554, 258)
        Me.eet_no.Name = "eet_no"
        Me.eet_no.Size = New System.Drawing.Size(36, 25)
        Me.eet_no.TabIndex = 956
        Me.eet_no.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'eet
        '
        Me.eet.AutoSize = True
        Me.eet.Location = New System.Drawing.Point(477, 260)
        Me.eet.Name = "eet"
        Me.eet.Size = New System.Drawing.Size(73, 21)
        Me.eet.TabIndex = 956
        Me.eet.Text = "EET No."
        Me.eet.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(392, 262)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(85, 17)
        Me.Label28.TabIndex = 955
        Me.Label28.Text = "Menagement"
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemo.Location = New System.Drawing.Point(394, 287)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(388, 74)
        Me.txtMemo.TabIndex = 954
        '
        'cboClinicSub
        '
        Me.cboClinicSub.DropDownWidth = 253
        Me.cboClinicSub.FormattingEnabled = True
        Me.cboClinicSub.Location = New System.Drawing.Point(505, 73)
        Me.cboClinicSub.Name = "cboClinicSub"
        Me.cboClinicSub.Size = New System.Drawing.Size(253, 25)
        Me.cboClinicSub.TabIndex = 953
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(466, 76)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 17)
        Me.Label26.TabIndex = 952
        Me.Label26.Text = "สาขา"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(394, 193)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker1.TabIndex = 828
        '
        'load_time
        '
        Me.load_time.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.load_time.Location = New System.Drawing.Point(538, 193)
        Me.load_time.Mask = "00:00"
        Me.load_time.Name = "load_time"
        Me.load_time.Size = New System.Drawing.Size(73, 25)
        Me.load_time.TabIndex = 827
        Me.load_time.Text = "0000"
        Me.load_time.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.load_time.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label89
        '
        Me.Label89.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(27, 260)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(109, 17)
        Me.Label89.TabIndex = 951
        Me.Label89.Text = "บันทึกคำวินิจฉัยหลัก"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(392, 176)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(162, 17)
        Me.Label23.TabIndex = 826
        Me.Label23.Text = "วันเวลาที่รถ Refer ออกเดินทาง"
        '
        'txtDx_Remark
        '
        Me.txtDx_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark.Location = New System.Drawing.Point(30, 287)
        Me.txtDx_Remark.Multiline = True
        Me.txtDx_Remark.Name = "txtDx_Remark"
        Me.txtDx_Remark.Size = New System.Drawing.Size(358, 74)
        Me.txtDx_Remark.TabIndex = 950
        '
        'coordinate_nurse
        '
        Me.coordinate_nurse.AutoSize = True
        Me.coordinate_nurse.Checked = True
        Me.coordinate_nurse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.coordinate_nurse.Location = New System.Drawing.Point(441, 234)
        Me.coordinate_nurse.Name = "coordinate_nurse"
        Me.coordinate_nurse.Size = New System.Drawing.Size(124, 21)
        Me.coordinate_nurse.TabIndex = 842
        Me.coordinate_nurse.Text = "ประสานโดยพยาบาล"
        Me.coordinate_nurse.UseVisualStyleBackColor = True
        '
        'coordinate_doctor
        '
        Me.coordinate_doctor.AutoSize = True
        Me.coordinate_doctor.Location = New System.Drawing.Point(311, 234)
        Me.coordinate_doctor.Name = "coordinate_doctor"
        Me.coordinate_doctor.Size = New System.Drawing.Size(112, 21)
        Me.coordinate_doctor.TabIndex = 841
        Me.coordinate_doctor.Text = "ประสานโดยแพทย์"
        Me.coordinate_doctor.UseVisualStyleBackColor = True
        '
        'coordinate_no
        '
        Me.coordinate_no.AutoSize = True
        Me.coordinate_no.Location = New System.Drawing.Point(222, 235)
        Me.coordinate_no.Name = "coordinate_no"
        Me.coordinate_no.Size = New System.Drawing.Size(77, 21)
        Me.coordinate_no.TabIndex = 840
        Me.coordinate_no.Text = "ไม่ประสาน"
        Me.coordinate_no.UseVisualStyleBackColor = True
        '
        'coordinate_not
        '
        Me.coordinate_not.AutoSize = True
        Me.coordinate_not.Location = New System.Drawing.Point(135, 235)
        Me.coordinate_not.Name = "coordinate_not"
        Me.coordinate_not.Size = New System.Drawing.Size(70, 21)
        Me.coordinate_not.TabIndex = 839
        Me.coordinate_not.Text = "ไม่จำเป็น"
        Me.coordinate_not.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(63, 235)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 17)
        Me.Label7.TabIndex = 838
        Me.Label7.Text = "ประสานงาน"
        '
        'cboCause
        '
        Me.cboCause.DropDownWidth = 253
        Me.cboCause.FormattingEnabled = True
        Me.cboCause.Location = New System.Drawing.Point(135, 152)
        Me.cboCause.Name = "cboCause"
        Me.cboCause.Size = New System.Drawing.Size(253, 25)
        Me.cboCause.TabIndex = 837
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(56, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 17)
        Me.Label6.TabIndex = 836
        Me.Label6.Text = "เหตุผลการส่ง"
        '
        'cboLoads
        '
        Me.cboLoads.DropDownWidth = 253
        Me.cboLoads.FormattingEnabled = True
        Me.cboLoads.Location = New System.Drawing.Point(135, 193)
        Me.cboLoads.Name = "cboLoads"
        Me.cboLoads.Size = New System.Drawing.Size(253, 25)
        Me.cboLoads.TabIndex = 835
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(62, 196)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 17)
        Me.Label5.TabIndex = 834
        Me.Label5.Text = "วิธีการนำส่ง"
        '
        'cboTypept
        '
        Me.cboTypept.DropDownWidth = 253
        Me.cboTypept.FormattingEnabled = True
        Me.cboTypept.Location = New System.Drawing.Point(135, 115)
        Me.cboTypept.Name = "cboTypept"
        Me.cboTypept.Size = New System.Drawing.Size(253, 25)
        Me.cboTypept.TabIndex = 833
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(56, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 17)
        Me.Label4.TabIndex = 832
        Me.Label4.Text = "ประเภทผู้ป่วย"
        '
        'cboClinic
        '
        Me.cboClinic.DropDownWidth = 253
        Me.cboClinic.FormattingEnabled = True
        Me.cboClinic.Location = New System.Drawing.Point(135, 73)
        Me.cboClinic.Name = "cboClinic"
        Me.cboClinic.Size = New System.Drawing.Size(253, 25)
        Me.cboClinic.TabIndex = 831
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 17)
        Me.Label3.TabIndex = 830
        Me.Label3.Text = "เป็นผู้ป่วยแผนก"
        '
        'cboLevel
        '
        Me.cboLevel.DropDownWidth = 253
        Me.cboLevel.FormattingEnabled = True
        Me.cboLevel.Location = New System.Drawing.Point(505, 33)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(253, 25)
        Me.cboLevel.TabIndex = 829
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(411, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 17)
        Me.Label2.TabIndex = 828
        Me.Label2.Text = "Level of Acuity"
        '
        'cboSpclty
        '
        Me.cboSpclty.DropDownWidth = 253
        Me.cboSpclty.FormattingEnabled = True
        Me.cboSpclty.Location = New System.Drawing.Point(135, 33)
        Me.cboSpclty.Name = "cboSpclty"
        Me.cboSpclty.Size = New System.Drawing.Size(253, 25)
        Me.cboSpclty.TabIndex = 827
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 826
        Me.Label1.Text = "ห้องตรวจปลายทาง"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.spo24)
        Me.TabPage4.Controls.Add(Me.bp4)
        Me.TabPage4.Controls.Add(Me.rr4)
        Me.TabPage4.Controls.Add(Me.pr4)
        Me.TabPage4.Controls.Add(Me.t4)
        Me.TabPage4.Controls.Add(Me.pupil_l4)
        Me.TabPage4.Controls.Add(Me.pupil_r4)
        Me.TabPage4.Controls.Add(Me.m4)
        Me.TabPage4.Controls.Add(Me.v4)
        Me.TabPage4.Controls.Add(Me.e4)
        Me.TabPage4.Controls.Add(Me.vital_time4)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.spo23)
        Me.TabPage4.Controls.Add(Me.bp3)
        Me.TabPage4.Controls.Add(Me.rr3)
        Me.TabPage4.Controls.Add(Me.pr3)
        Me.TabPage4.Controls.Add(Me.t3)
        Me.TabPage4.Controls.Add(Me.pupil_l3)
        Me.TabPage4.Controls.Add(Me.pupil_r3)
        Me.TabPage4.Controls.Add(Me.m3)
        Me.TabPage4.Controls.Add(Me.v3)
        Me.TabPage4.Controls.Add(Me.e3)
        Me.TabPage4.Controls.Add(Me.vital_time3)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.spo22)
        Me.TabPage4.Controls.Add(Me.bp2)
        Me.TabPage4.Controls.Add(Me.rr2)
        Me.TabPage4.Controls.Add(Me.pr2)
        Me.TabPage4.Controls.Add(Me.t2)
        Me.TabPage4.Controls.Add(Me.pupil_l2)
        Me.TabPage4.Controls.Add(Me.pupil_r2)
        Me.TabPage4.Controls.Add(Me.m2)
        Me.TabPage4.Controls.Add(Me.v2)
        Me.TabPage4.Controls.Add(Me.e2)
        Me.TabPage4.Controls.Add(Me.vital_time2)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.spo21)
        Me.TabPage4.Controls.Add(Me.bp1)
        Me.TabPage4.Controls.Add(Me.rr1)
        Me.TabPage4.Controls.Add(Me.pr1)
        Me.TabPage4.Controls.Add(Me.t1)
        Me.TabPage4.Controls.Add(Me.pupil_l1)
        Me.TabPage4.Controls.Add(Me.pupil_r1)
        Me.TabPage4.Controls.Add(Me.m1)
        Me.TabPage4.Controls.Add(Me.v1)
        Me.TabPage4.Controls.Add(Me.e1)
        Me.TabPage4.Controls.Add(Me.vital_time1)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.txtSP02)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.txtBP)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.txtRR)
        Me.TabPage4.Controls.Add(Me.txtPR)
        Me.TabPage4.Controls.Add(Me.txtBTEMP)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.txtpupil_right)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.txtpupil_left)
        Me.TabPage4.Controls.Add(Me.txtM)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.txtV)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.txtE)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.cboConscious)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.ImageIndex = 1
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(788, 375)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "การประเมินผู้ป่วย"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'spo24
        '
        Me.spo24.Location = New System.Drawing.Point(666, 171)
        Me.spo24.MaxLength = 3
        Me.spo24.Name = "spo24"
        Me.spo24.Size = New System.Drawing.Size(60, 25)
        Me.spo24.TabIndex = 898
        Me.spo24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'bp4
        '
        Me.bp4.Location = New System.Drawing.Point(600, 171)
        Me.bp4.MaxLength = 3
        Me.bp4.Name = "bp4"
        Me.bp4.Size = New System.Drawing.Size(60, 25)
        Me.bp4.TabIndex = 897
        Me.bp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rr4
        '
        Me.rr4.Location = New System.Drawing.Point(554, 171)
        Me.rr4.MaxLength = 3
        Me.rr4.Name = "rr4"
        Me.rr4.Size = New System.Drawing.Size(40, 25)
        Me.rr4.TabIndex = 896
        Me.rr4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pr4
        '
        Me.pr4.Location = New System.Drawing.Point(508, 171)
        Me.pr4.MaxLength = 3
        Me.pr4.Name = "pr4"
        Me.pr4.Size = New System.Drawing.Size(40, 25)
        Me.pr4.TabIndex = 895
        Me.pr4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        't4
        '
        Me.t4.Location = New System.Drawing.Point(462, 171)
        Me.t4.MaxLength = 4
        Me.t4.Name = "t4"
        Me.t4.Size = New System.Drawing.Size(40, 25)
        Me.t4.TabIndex = 894
        Me.t4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_l4
        '
        Me.pupil_l4.Location = New System.Drawing.Point(402, 171)
        Me.pupil_l4.Name = "pupil_l4"
        Me.pupil_l4.Size = New System.Drawing.Size(54, 25)
        Me.pupil_l4.TabIndex = 893
        Me.pupil_l4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_r4
        '
        Me.pupil_r4.Location = New System.Drawing.Point(342, 171)
        Me.pupil_r4.Name = "pupil_r4"
        Me.pupil_r4.Size = New System.Drawing.Size(54, 25)
        Me.pupil_r4.TabIndex = 892
        Me.pupil_r4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'm4
        '
        Me.m4.Location = New System.Drawing.Point(305, 171)
        Me.m4.Name = "m4"
        Me.m4.Size = New System.Drawing.Size(31, 25)
        Me.m4.TabIndex = 891
        Me.m4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'v4
        '
        Me.v4.Location = New System.Drawing.Point(268, 171)
        Me.v4.Name = "v4"
        Me.v4.Size = New System.Drawing.Size(31, 25)
        Me.v4.TabIndex = 890
        Me.v4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'e4
        '
        Me.e4.Location = New System.Drawing.Point(231, 171)
        Me.e4.Name = "e4"
        Me.e4.Size = New System.Drawing.Size(31, 25)
        Me.e4.TabIndex = 889
        Me.e4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'vital_time4
        '
        Me.vital_time4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.vital_time4.Location = New System.Drawing.Point(166, 171)
        Me.vital_time4.Mask = "00:00"
        Me.vital_time4.Name = "vital_time4"
        Me.vital_time4.Size = New System.Drawing.Size(59, 25)
        Me.vital_time4.TabIndex = 888
        Me.vital_time4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.vital_time4.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(130, 174)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 17)
        Me.Label22.TabIndex = 887
        Me.Label22.Text = "เวลา"
        '
        'spo23
        '
        Me.spo23.Location = New System.Drawing.Point(666, 143)
        Me.spo23.MaxLength = 3
        Me.spo23.Name = "spo23"
        Me.spo23.Size = New System.Drawing.Size(60, 25)
        Me.spo23.TabIndex = 886
        Me.spo23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'bp3
        '
        Me.bp3.Location = New System.Drawing.Point(600, 143)
        Me.bp3.MaxLength = 3
        Me.bp3.Name = "bp3"
        Me.bp3.Size = New System.Drawing.Size(60, 25)
        Me.bp3.TabIndex = 885
        Me.bp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rr3
        '
        Me.rr3.Location = New System.Drawing.Point(554, 143)
        Me.rr3.MaxLength = 3
        Me.rr3.Name = "rr3"
        Me.rr3.Size = New System.Drawing.Size(40, 25)
        Me.rr3.TabIndex = 884
        Me.rr3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pr3
        '
        Me.pr3.Location = New System.Drawing.Point(508, 143)
        Me.pr3.MaxLength = 3
        Me.pr3.Name = "pr3"
        Me.pr3.Size = New System.Drawing.Size(40, 25)
        Me.pr3.TabIndex = 883
        Me.pr3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        't3
        '
        Me.t3.Location = New System.Drawing.Point(462, 143)
        Me.t3.MaxLength = 4
        Me.t3.Name = "t3"
        Me.t3.Size = New System.Drawing.Size(40, 25)
        Me.t3.TabIndex = 882
        Me.t3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_l3
        '
        Me.pupil_l3.Location = New System.Drawing.Point(402, 143)
        Me.pupil_l3.Name = "pupil_l3"
        Me.pupil_l3.Size = New System.Drawing.Size(54, 25)
        Me.pupil_l3.TabIndex = 881
        Me.pupil_l3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_r3
        '
        Me.pupil_r3.Location = New System.Drawing.Point(342, 143)
        Me.pupil_r3.Name = "pupil_r3"
        Me.pupil_r3.Size = New System.Drawing.Size(54, 25)
        Me.pupil_r3.TabIndex = 880
        Me.pupil_r3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'm3
        '
        Me.m3.Location = New System.Drawing.Point(305, 143)
        Me.m3.Name = "m3"
        Me.m3.Size = New System.Drawing.Size(31, 25)
        Me.m3.TabIndex = 879
        Me.m3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'v3
        '
        Me.v3.Location = New System.Drawing.Point(268, 143)
        Me.v3.Name = "v3"
        Me.v3.Size = New System.Drawing.Size(31, 25)
        Me.v3.TabIndex = 878
        Me.v3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'e3
        '
        Me.e3.Location = New System.Drawing.Point(231, 143)
        Me.e3.Name = "e3"
        Me.e3.Size = New System.Drawing.Size(31, 25)
        Me.e3.TabIndex = 877
        Me.e3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'vital_time3
        '
        Me.vital_time3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.vital_time3.Location = New System.Drawing.Point(166, 143)
        Me.vital_time3.Mask = "00:00"
        Me.vital_time3.Name = "vital_time3"
        Me.vital_time3.Size = New System.Drawing.Size(59, 25)
        Me.vital_time3.TabIndex = 876
        Me.vital_time3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.vital_time3.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(130, 146)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(30, 17)
        Me.Label21.TabIndex = 875
        Me.Label21.Text = "เวลา"
        '
        'spo22
        '
        Me.spo22.Location = New System.Drawing.Point(666, 115)
        Me.spo22.MaxLength = 3
        Me.spo22.Name = "spo22"
        Me.spo22.Size = New System.Drawing.Size(60, 25)
        Me.spo22.TabIndex = 874
        Me.spo22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'bp2
        '
        Me.bp2.Location = New System.Drawing.Point(600, 115)
        Me.bp2.MaxLength = 3
        Me.bp2.Name = "bp2"
        Me.bp2.Size = New System.Drawing.Size(60, 25)
        Me.bp2.TabIndex = 873
        Me.bp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rr2
        '
        Me.rr2.Location = New System.Drawing.Point(554, 115)
        Me.rr2.MaxLength = 3
        Me.rr2.Name = "rr2"
        Me.rr2.Size = New System.Drawing.Size(40, 25)
        Me.rr2.TabIndex = 872
        Me.rr2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pr2
        '
        Me.pr2.Location = New System.Drawing.Point(508, 115)
        Me.pr2.MaxLength = 3
        Me.pr2.Name = "pr2"
        Me.pr2.Size = New System.Drawing.Size(40, 25)
        Me.pr2.TabIndex = 871
        Me.pr2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        't2
        '
        Me.t2.Location = New System.Drawing.Point(462, 115)
        Me.t2.MaxLength = 4
        Me.t2.Name = "t2"
        Me.t2.Size = New System.Drawing.Size(40, 25)
        Me.t2.TabIndex = 870
        Me.t2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_l2
        '
        Me.pupil_l2.Location = New System.Drawing.Point(402, 115)
        Me.pupil_l2.Name = "pupil_l2"
        Me.pupil_l2.Size = New System.Drawing.Size(54, 25)
        Me.pupil_l2.TabIndex = 869
        Me.pupil_l2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_r2
        '
        Me.pupil_r2.Location = New System.Drawing.Point(342, 115)
        Me.pupil_r2.Name = "pupil_r2"
        Me.pupil_r2.Size = New System.Drawing.Size(54, 25)
        Me.pupil_r2.TabIndex = 868
        Me.pupil_r2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'm2
        '
        Me.m2.Location = New System.Drawing.Point(305, 115)
        Me.m2.Name = "m2"
        Me.m2.Size = New System.Drawing.Size(31, 25)
        Me.m2.TabIndex = 867
        Me.m2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'v2
        '
        Me.v2.Location = New System.Drawing.Point(268, 115)
        Me.v2.Name = "v2"
        Me.v2.Size = New System.Drawing.Size(31, 25)
        Me.v2.TabIndex = 866
        Me.v2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'e2
        '
        Me.e2.Location = New System.Drawing.Point(231, 115)
        Me.e2.Name = "e2"
        Me.e2.Size = New System.Drawing.Size(31, 25)
        Me.e2.TabIndex = 865
        Me.e2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'vital_time2
        '
        Me.vital_time2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.vital_time2.Location = New System.Drawing.Point(166, 115)
        Me.vital_time2.Mask = "00:00"
        Me.vital_time2.Name = "vital_time2"
        Me.vital_time2.Size = New System.Drawing.Size(59, 25)
        Me.vital_time2.TabIndex = 864
        Me.vital_time2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.vital_time2.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(130, 118)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 17)
        Me.Label20.TabIndex = 863
        Me.Label20.Text = "เวลา"
        '
        'spo21
        '
        Me.spo21.Location = New System.Drawing.Point(666, 87)
        Me.spo21.MaxLength = 3
        Me.spo21.Name = "spo21"
        Me.spo21.Size = New System.Drawing.Size(60, 25)
        Me.spo21.TabIndex = 862
        Me.spo21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'bp1
        '
        Me.bp1.Location = New System.Drawing.Point(600, 87)
        Me.bp1.MaxLength = 3
        Me.bp1.Name = "bp1"
        Me.bp1.Size = New System.Drawing.Size(60, 25)
        Me.bp1.TabIndex = 861
        Me.bp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rr1
        '
        Me.rr1.Location = New System.Drawing.Point(554, 87)
        Me.rr1.MaxLength = 3
        Me.rr1.Name = "rr1"
        Me.rr1.Size = New System.Drawing.Size(40, 25)
        Me.rr1.TabIndex = 860
        Me.rr1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pr1
        '
        Me.pr1.Location = New System.Drawing.Point(508, 87)
        Me.pr1.MaxLength = 3
        Me.pr1.Name = "pr1"
        Me.pr1.Size = New System.Drawing.Size(40, 25)
        Me.pr1.TabIndex = 859
        Me.pr1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        't1
        '
        Me.t1.Location = New System.Drawing.Point(462, 87)
        Me.t1.MaxLength = 4
        Me.t1.Name = "t1"
        Me.t1.Size = New System.Drawing.Size(40, 25)
        Me.t1.TabIndex = 858
        Me.t1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_l1
        '
        Me.pupil_l1.Location = New System.Drawing.Point(402, 87)
        Me.pupil_l1.Name = "pupil_l1"
        Me.pupil_l1.Size = New System.Drawing.Size(54, 25)
        Me.pupil_l1.TabIndex = 857
        Me.pupil_l1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pupil_r1
        '
        Me.pupil_r1.Location = New System.Drawing.Point(342, 87)
        Me.pupil_r1.Name = "pupil_r1"
        Me.pupil_r1.Size = New System.Drawing.Size(54, 25)
        Me.pupil_r1.TabIndex = 856
        Me.pupil_r1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'm1
        '
        Me.m1.Location = New System.Drawing.Point(305, 87)
        Me.m1.Name = "m1"
        Me.m1.Size = New System.Drawing.Size(31, 25)
        Me.m1.TabIndex = 855
        Me.m1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'v1
        '
        Me.v1.Location = New System.Drawing.Point(268, 87)
        Me.v1.Name = "v1"
        Me.v1.Size = New System.Drawing.Size(31, 25)
        Me.v1.TabIndex = 854
        Me.v1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'e1
        '
        Me.e1.Location = New System.Drawing.Point(231, 87)
        Me.e1.Name = "e1"
        Me.e1.Size = New System.Drawing.Size(31, 25)
        Me.e1.TabIndex = 853
        Me.e1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'vital_time1
        '
        Me.vital_time1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.vital_time1.Location = New System.Drawing.Point(166, 87)
        Me.vital_time1.Mask = "00:00"
        Me.vital_time1.Name = "vital_time1"
        Me.vital_time1.Size = New System.Drawing.Size(59, 25)
        Me.vital_time1.TabIndex = 852
        Me.vital_time1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.vital_time1.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(130, 90)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 17)
        Me.Label19.TabIndex = 851
        Me.Label19.Text = "เวลา"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(676, 39)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 17)
        Me.Label18.TabIndex = 850
        Me.Label18.Text = "Sp O2"
        '
        'txtSP02
        '
        Me.txtSP02.Location = New System.Drawing.Point(666, 56)
        Me.txtSP02.MaxLength = 3
        Me.txtSP02.Name = "txtSP02"
        Me.txtSP02.Size = New System.Drawing.Size(60, 25)
        Me.txtSP02.TabIndex = 849
        Me.txtSP02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(605, 39)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 17)
        Me.Label17.TabIndex = 848
        Me.Label17.Text = "ความดัน"
        '
        'txtBP
        '
        Me.txtBP.Location = New System.Drawing.Point(600, 56)
        Me.txtBP.MaxLength = 3
        Me.txtBP.Name = "txtBP"
        Me.txtBP.Size = New System.Drawing.Size(60, 25)
        Me.txtBP.TabIndex = 846
        Me.txtBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(554, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 17)
        Me.Label16.TabIndex = 845
        Me.Label16.Text = "หายใจ"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(511, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 17)
        Me.Label15.TabIndex = 844
        Me.Label15.Text = "ชีพจร"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(459, 39)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 17)
        Me.Label14.TabIndex = 843
        Me.Label14.Text = "อุณหภูมิ"
        '
        'txtRR
        '
        Me.txtRR.Location = New System.Drawing.Point(554, 56)
        Me.txtRR.MaxLength = 3
        Me.txtRR.Name = "txtRR"
        Me.txtRR.Size = New System.Drawing.Size(40, 25)
        Me.txtRR.TabIndex = 842
        Me.txtRR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPR
        '
        Me.txtPR.Location = New System.Drawing.Point(508, 56)
        Me.txtPR.MaxLength = 3
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(40, 25)
        Me.txtPR.TabIndex = 841
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBTEMP
        '
        Me.txtBTEMP.Location = New System.Drawing.Point(462, 56)
        Me.txtBTEMP.MaxLength = 4
        Me.txtBTEMP.Name = "txtBTEMP"
        Me.txtBTEMP.Size = New System.Drawing.Size(40, 25)
        Me.txtBTEMP.TabIndex = 840
        Me.txtBTEMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(399, 39)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 17)
        Me.Label13.TabIndex = 839
        Me.Label13.Text = "Pupil ซ้าย"
        '
        'txtpupil_right
        '
        Me.txtpupil_right.Location = New System.Drawing.Point(342, 56)
        Me.txtpupil_right.Name = "txtpupil_right"
        Me.txtpupil_right.Size = New System.Drawing.Size(54, 25)
        Me.txtpupil_right.TabIndex = 838
        Me.txtpupil_right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(339, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 17)
        Me.Label12.TabIndex = 837
        Me.Label12.Text = "Pupil ขวา"
        '
        'txtpupil_left
        '
        Me.txtpupil_left.Location = New System.Drawing.Point(402, 56)
        Me.txtpupil_left.Name = "txtpupil_left"
        Me.txtpupil_left.Size = New System.Drawing.Size(54, 25)
        Me.txtpupil_left.TabIndex = 836
        Me.txtpupil_left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtM
        '
        Me.txtM.Location = New System.Drawing.Point(305, 56)
        Me.txtM.Name = "txtM"
        Me.txtM.Size = New System.Drawing.Size(31, 25)
        Me.txtM.TabIndex = 835
        Me.txtM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(313, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 17)
        Me.Label11.TabIndex = 834
        Me.Label11.Text = "M"
        '
        'txtV
        '
        Me.txtV.Location = New System.Drawing.Point(268, 56)
        Me.txtV.Name = "txtV"
        Me.txtV.Size = New System.Drawing.Size(31, 25)
        Me.txtV.TabIndex = 833
        Me.txtV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(276, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 17)
        Me.Label10.TabIndex = 832
        Me.Label10.Text = "V"
        '
        'txtE
        '
        Me.txtE.Location = New System.Drawing.Point(231, 56)
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(31, 25)
        Me.txtE.TabIndex = 831
        Me.txtE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(239, 39)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 17)
        Me.Label9.TabIndex = 830
        Me.Label9.Text = "E"
        '
        'cboConscious
        '
        Me.cboConscious.DropDownWidth = 157
        Me.cboConscious.FormattingEnabled = True
        Me.cboConscious.Location = New System.Drawing.Point(68, 56)
        Me.cboConscious.Name = "cboConscious"
        Me.cboConscious.Size = New System.Drawing.Size(157, 25)
        Me.cboConscious.TabIndex = 829
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(65, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 17)
        Me.Label8.TabIndex = 828
        Me.Label8.Text = "Consciousness"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.ListView2)
        Me.TabPage2.Controls.Add(Me.ListView1)
        Me.TabPage2.ImageIndex = 2
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(788, 375)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "การใช้ยา"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(16, 22)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(86, 21)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "เลือกทั้งหมด"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(252, 45)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(507, 304)
        Me.ListView2.TabIndex = 2
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(16, 45)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(216, 304)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox2)
        Me.TabPage3.Controls.Add(Me.ListView4)
        Me.TabPage3.Controls.Add(Me.ListView3)
        Me.TabPage3.ImageIndex = 3
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(788, 375)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "หัตถการ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(16, 21)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(86, 21)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "เลือกทั้งหมด"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'ListView4
        '
        Me.ListView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(252, 45)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(507, 304)
        Me.ListView4.TabIndex = 4
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.CheckBoxes = True
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(16, 45)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(216, 304)
        Me.ListView3.TabIndex = 3
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "person.ico")
        Me.ImageList1.Images.SetKeyName(1, "opd.ico")
        Me.ImageList1.Images.SetKeyName(2, "drug.ico")
        Me.ImageList1.Images.SetKeyName(3, "procedure.ico")
        '
        'cmdThaiRefer
        '
        Me.cmdThaiRefer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdThaiRefer.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdThaiRefer.Image = My.Resources.Resources.a_export
        Me.cmdThaiRefer.Location = New System.Drawing.Point(671, 489)
        Me.cmdThaiRefer.Name = "cmdThaiRefer"
        Me.cmdThaiRefer.Size = New System.Drawing.Size(137, 35)
        Me.cmdThaiRefer.TabIndex = 821
        Me.cmdThaiRefer.Text = "ส่งไป Thai Refer"
        Me.cmdThaiRefer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdThaiRefer.UseVisualStyleBackColor = True
        '
        'lblRefer_no
        '
        Me.lblRefer_no.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRefer_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRefer_no.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblRefer_no.ForeColor = System.Drawing.Color.Blue
        Me.lblRefer_no.Location = New System.Drawing.Point(99, 41)
        Me.lblRefer_no.Name = "lblRefer_no"
        Me.lblRefer_no.Size = New System.Drawing.Size(161, 24)
        Me.lblRefer_no.TabIndex = 823
        Me.lblRefer_no.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(22, 45)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(71, 17)
        Me.Label86.TabIndex = 822
        Me.Label86.Text = "เลขที่ใบส่งตัว"
        '
        'txtReferno
        '
        Me.txtReferno.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtReferno.Location = New System.Drawing.Point(635, 43)
        Me.txtReferno.Name = "txtReferno"
        Me.txtReferno.Size = New System.Drawing.Size(169, 25)
        Me.txtReferno.TabIndex = 825
        Me.txtReferno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(490, 46)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(134, 17)
        Me.Label39.TabIndex = 824
        Me.Label39.Text = "เลขที่ใบส่งตัว (กำหนดเอง)"
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownWidth = 253
        Me.cboDepartment.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(99, 12)
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(253, 25)
        Me.cboDepartment.TabIndex = 953
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.Location = New System.Drawing.Point(40, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(54, 17)
        Me.Label24.TabIndex = 952
        Me.Label24.Text = "ห้องตรวจ"
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(9, 513)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(129, 17)
        Me.Label25.TabIndex = 952
        Me.Label25.Text = "การเชื่อมต่อ Thai Refer"
        '
        'cboPttype
        '
        Me.cboPttype.DropDownWidth = 253
        Me.cboPttype.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPttype.FormattingEnabled = True
        Me.cboPttype.Location = New System.Drawing.Point(489, 12)
        Me.cboPttype.Name = "cboPttype"
        Me.cboPttype.Size = New System.Drawing.Size(315, 25)
        Me.cboPttype.TabIndex = 955
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(454, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(30, 17)
        Me.Label27.TabIndex = 954
        Me.Label27.Text = "สิทธิ"
        '
        'frmThaiRefer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(820, 536)
        Me.Controls.Add(Me.cboPttype)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cboDepartment)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtReferno)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.lblRefer_no)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.cmdThaiRefer)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmThaiRefer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมุล Thai Refer"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
