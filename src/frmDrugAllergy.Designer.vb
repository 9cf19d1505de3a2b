Partial Class frmDrugAllergy
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugAllergy))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ListView8 = New System.Windows.Forms.ListView
        Me.txtPROVIDER = New System.Windows.Forms.TextBox
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtDNAME = New System.Windows.Forms.TextBox
        Me.lblINFORMHOSP = New System.Windows.Forms.Label
        Me.txtINFORMHOSP = New System.Windows.Forms.MaskedTextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtINFORMANT = New System.Windows.Forms.MaskedTextBox
        Me.cboINFORMANT = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtSYMPTOM = New System.Windows.Forms.MaskedTextBox
        Me.cboSYMPTOM = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtALEVEL = New System.Windows.Forms.MaskedTextBox
        Me.cboALEVEL = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtTYPEDX = New System.Windows.Forms.MaskedTextBox
        Me.cboTYPEDX = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtDRUGALLERGY = New System.Windows.Forms.MaskedTextBox
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker
        Me.txtDATERECORD = New System.Windows.Forms.MaskedTextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.cmdSearchDrugs = New System.Windows.Forms.Button
        Me.cmdSearchInform = New System.Windows.Forms.Button
        Me.lblErrorCODE = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtRx_Remark = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdPrintReport2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdOnline = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.cmdDelDrug = New System.Windows.Forms.Button
        Me.cmdAddDrug = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDataError = New System.Windows.Forms.Button
        Me.cmdSearhFromHome = New System.Windows.Forms.Button
        Me.cmdDetail = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GroupBox1.Size = New System.Drawing.Size(694, 115)
        Me.GroupBox1.TabIndex = 805
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ต้นหาข้อมูลบุคคล"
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
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(698, 550)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 17)
        Me.Label4.TabIndex = 815
        Me.Label4.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Orange
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(673, 550)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(19, 19)
        Me.Panel1.TabIndex = 814
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(94, 406)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 813
        Me.Label2.Text = "จำนวน"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(9, 406)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(82, 17)
        Me.Label42.TabIndex = 812
        Me.Label42.Text = "รายการยาที่แพ้"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 423)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(819, 124)
        Me.ListView1.TabIndex = 811
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ListView8)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.txtDNAME)
        Me.GroupBox2.Controls.Add(Me.lblINFORMHOSP)
        Me.GroupBox2.Controls.Add(Me.txtINFORMHOSP)
        Me.GroupBox2.Controls.Add(Me.Label54)
        Me.GroupBox2.Controls.Add(Me.txtINFORMANT)
        Me.GroupBox2.Controls.Add(Me.cboINFORMANT)
        Me.GroupBox2.Controls.Add(Me.Label53)
        Me.GroupBox2.Controls.Add(Me.txtSYMPTOM)
        Me.GroupBox2.Controls.Add(Me.cboSYMPTOM)
        Me.GroupBox2.Controls.Add(Me.Label52)
        Me.GroupBox2.Controls.Add(Me.txtALEVEL)
        Me.GroupBox2.Controls.Add(Me.cboALEVEL)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.txtTYPEDX)
        Me.GroupBox2.Controls.Add(Me.cboTYPEDX)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.txtDRUGALLERGY)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox2.Controls.Add(Me.txtDATERECORD)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.cmdSearchDrugs)
        Me.GroupBox2.Controls.Add(Me.cmdSearchInform)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(819, 245)
        Me.GroupBox2.TabIndex = 819
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลการแพ้ยา"
        '
        'ListView8
        '
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(407, 69)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(359, 165)
        Me.ListView8.TabIndex = 784
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(184, 217)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER.TabIndex = 1002
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPROVIDER, "PROVIDER")
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(280, 217)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 1004
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(120, 220)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 1003
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(371, 49)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(36, 17)
        Me.Label49.TabIndex = 672
        Me.Label49.Text = "ชื่อยา"
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(407, 46)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(359, 25)
        Me.txtDNAME.TabIndex = 650
        '
        'lblINFORMHOSP
        '
        Me.lblINFORMHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblINFORMHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblINFORMHOSP.Location = New System.Drawing.Point(254, 188)
        Me.lblINFORMHOSP.Name = "lblINFORMHOSP"
        Me.lblINFORMHOSP.Size = New System.Drawing.Size(352, 24)
        Me.lblINFORMHOSP.TabIndex = 669
        Me.lblINFORMHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtINFORMHOSP
        '
        Me.txtINFORMHOSP.HidePromptOnLeave = True
        Me.txtINFORMHOSP.Location = New System.Drawing.Point(184, 189)
        Me.txtINFORMHOSP.Mask = "00000"
        Me.txtINFORMHOSP.Name = "txtINFORMHOSP"
        Me.txtINFORMHOSP.Size = New System.Drawing.Size(64, 25)
        Me.txtINFORMHOSP.TabIndex = 655
        Me.txtINFORMHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINFORMHOSP.ValidatingType = GetType(Integer)
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(52, 192)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(129, 17)
        Me.Label54.TabIndex = 668
        Me.Label54.Text = "สถานพยาบาลผู้ให้ประวัติ"
        '
        'txtINFORMANT
        '
        Me.txtINFORMANT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINFORMANT.HidePromptOnLeave = True
        Me.txtINFORMANT.Location = New System.Drawing.Point(184, 159)
        Me.txtINFORMANT.Mask = "0"
        Me.txtINFORMANT.Name = "txtINFORMANT"
        Me.txtINFORMANT.Size = New System.Drawing.Size(40, 25)
        Me.txtINFORMANT.TabIndex = 654
        Me.txtINFORMANT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINFORMANT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINFORMANT
        '
        Me.cboINFORMANT.FormattingEnabled = True
        Me.cboINFORMANT.Items.AddRange(New Object() {"", "1 = ผู้ป่วยให้ประวัติเอง", "2 = ผู้ป่วยให้ประวัติจากการให้ข้อมูลของสถานพยาบาลอื่น", "3 = สถานพยาบาลอื่นเป็นผู้ให้ข้อมูล", "4 = สถานพยาบาลแห่งนี้เป็นผู้พบการแพ้ยาเอง"})
        Me.cboINFORMANT.Location = New System.Drawing.Point(232, 160)
        Me.cboINFORMANT.Name = "cboINFORMANT"
        Me.cboINFORMANT.Size = New System.Drawing.Size(534, 25)
        Me.cboINFORMANT.TabIndex = 667
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(75, 163)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(106, 17)
        Me.Label53.TabIndex = 666
        Me.Label53.Text = "ผู้ให้ประวัติการแพ้ยา"
        '
        'txtSYMPTOM
        '
        Me.txtSYMPTOM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSYMPTOM.HidePromptOnLeave = True
        Me.txtSYMPTOM.Location = New System.Drawing.Point(184, 130)
        Me.txtSYMPTOM.Mask = "00"
        Me.txtSYMPTOM.Name = "txtSYMPTOM"
        Me.txtSYMPTOM.Size = New System.Drawing.Size(40, 25)
        Me.txtSYMPTOM.TabIndex = 653
        Me.txtSYMPTOM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSYMPTOM.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboSYMPTOM
        '
        Me.cboSYMPTOM.FormattingEnabled = True
        Me.cboSYMPTOM.Location = New System.Drawing.Point(233, 131)
        Me.cboSYMPTOM.Name = "cboSYMPTOM"
        Me.cboSYMPTOM.Size = New System.Drawing.Size(534, 25)
        Me.cboSYMPTOM.TabIndex = 665
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(36, 133)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(145, 17)
        Me.Label52.TabIndex = 664
        Me.Label52.Text = "ลักษณะอาการของการแพ้ยา"
        '
        'txtALEVEL
        '
        Me.txtALEVEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALEVEL.HidePromptOnLeave = True
        Me.txtALEVEL.Location = New System.Drawing.Point(184, 101)
        Me.txtALEVEL.Mask = "0"
        Me.txtALEVEL.Name = "txtALEVEL"
        Me.txtALEVEL.Size = New System.Drawing.Size(40, 25)
        Me.txtALEVEL.TabIndex = 652
        Me.txtALEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALEVEL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboALEVEL
        '
        Me.cboALEVEL.FormattingEnabled = True
        Me.cboALEVEL.Location = New System.Drawing.Point(232, 101)
        Me.cboALEVEL.Name = "cboALEVEL"
        Me.cboALEVEL.Size = New System.Drawing.Size(534, 25)
        Me.cboALEVEL.TabIndex = 663
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(25, 104)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(156, 17)
        Me.Label51.TabIndex = 662
        Me.Label51.Text = "ระดับความรุนแรงของการแพ้ยา"
        '
        'txtTYPEDX
        '
        Me.txtTYPEDX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEDX.HidePromptOnLeave = True
        Me.txtTYPEDX.Location = New System.Drawing.Point(184, 73)
        Me.txtTYPEDX.Mask = "0"
        Me.txtTYPEDX.Name = "txtTYPEDX"
        Me.txtTYPEDX.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPEDX.TabIndex = 651
        Me.txtTYPEDX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEDX.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEDX
        '
        Me.cboTYPEDX.FormattingEnabled = True
        Me.cboTYPEDX.Location = New System.Drawing.Point(233, 73)
        Me.cboTYPEDX.Name = "cboTYPEDX"
        Me.cboTYPEDX.Size = New System.Drawing.Size(256, 25)
        Me.cboTYPEDX.TabIndex = 661
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(35, 76)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(146, 17)
        Me.Label50.TabIndex = 660
        Me.Label50.Text = "ประเภทการวินิจฉัยการแพ้ยา"
        '
        'txtDRUGALLERGY
        '
        Me.txtDRUGALLERGY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDRUGALLERGY.HidePromptOnLeave = True
        Me.txtDRUGALLERGY.Location = New System.Drawing.Point(184, 46)
        Me.txtDRUGALLERGY.Mask = "000000000000000000000000"
        Me.txtDRUGALLERGY.Name = "txtDRUGALLERGY"
        Me.txtDRUGALLERGY.Size = New System.Drawing.Size(179, 25)
        Me.txtDRUGALLERGY.TabIndex = 649
        Me.txtDRUGALLERGY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDRUGALLERGY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(277, 18)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker4.TabIndex = 659
        '
        'txtDATERECORD
        '
        Me.txtDATERECORD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATERECORD.Location = New System.Drawing.Point(184, 18)
        Me.txtDATERECORD.Mask = "00/00/0000"
        Me.txtDATERECORD.Name = "txtDATERECORD"
        Me.txtDATERECORD.Size = New System.Drawing.Size(90, 25)
        Me.txtDATERECORD.TabIndex = 648
        Me.txtDATERECORD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATERECORD.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATERECORD.ValidatingType = GetType(Date)
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(74, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(107, 17)
        Me.Label48.TabIndex = 657
        Me.Label48.Text = "วันที่บันทึกการแพ้ยา"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(79, 49)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(102, 17)
        Me.Label47.TabIndex = 656
        Me.Label47.Text = "รหัสยาที่มีประวิติแพ้"
        '
        'cmdSearchDrugs
        '
        Me.cmdSearchDrugs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearchDrugs.Image = My.Resources.Resources.a_search
        Me.cmdSearchDrugs.Location = New System.Drawing.Point(774, 43)
        Me.cmdSearchDrugs.Name = "cmdSearchDrugs"
        Me.cmdSearchDrugs.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearchDrugs.TabIndex = 671
        Me.cmdSearchDrugs.UseVisualStyleBackColor = True
        Me.cmdSearchDrugs.Visible = False
        '
        'cmdSearchInform
        '
        Me.cmdSearchInform.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearchInform.Image = My.Resources.Resources.a_search
        Me.cmdSearchInform.Location = New System.Drawing.Point(612, 186)
        Me.cmdSearchInform.Name = "cmdSearchInform"
        Me.cmdSearchInform.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearchInform.TabIndex = 670
        Me.cmdSearchInform.UseVisualStyleBackColor = True
        '
        'lblErrorCODE
        '
        Me.lblErrorCODE.AutoSize = True
        Me.lblErrorCODE.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCODE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCODE.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCODE.Location = New System.Drawing.Point(12, 381)
        Me.lblErrorCODE.Name = "lblErrorCODE"
        Me.lblErrorCODE.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCODE.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCODE.TabIndex = 820
        Me.lblErrorCODE.Text = "ErroCODE"
        Me.lblErrorCODE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Label89
        '
        Me.Label89.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label89.Location = New System.Drawing.Point(12, 554)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(74, 17)
        Me.Label89.TabIndex = 991
        Me.Label89.Text = "บันทึกเพิ่มเติม"
        '
        'txtRx_Remark
        '
        Me.txtRx_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRx_Remark.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtRx_Remark.Location = New System.Drawing.Point(12, 578)
        Me.txtRx_Remark.Multiline = True
        Me.txtRx_Remark.Name = "txtRx_Remark"
        Me.txtRx_Remark.Size = New System.Drawing.Size(719, 42)
        Me.txtRx_Remark.TabIndex = 990
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport2.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintReport2.Location = New System.Drawing.Point(840, 423)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(151, 36)
        Me.cmdPrintReport2.TabIndex = 995
        Me.cmdPrintReport2.Text = "       พิมพ์ "
        Me.cmdPrintReport2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_hospital
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(837, 185)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(151, 36)
        Me.Button1.TabIndex = 994
        Me.Button1.Text = "ข้อมูลหน่วยบริการอื่น"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdOnline
        '
        Me.cmdOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOnline.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdOnline.Image = My.Resources.Resources.a_mydata3
        Me.cmdOnline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOnline.Location = New System.Drawing.Point(837, 144)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(151, 36)
        Me.cmdOnline.TabIndex = 993
        Me.cmdOnline.Text = "ดึงข้อมุลจาก  MyData"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Image = My.Resources.Resources.a_save
        Me.Button4.Location = New System.Drawing.Point(737, 585)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(94, 35)
        Me.Button4.TabIndex = 992
        Me.Button4.Text = "บันทึก "
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdDelDrug
        '
        Me.cmdDelDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelDrug.Image = My.Resources.Resources.a_minus
        Me.cmdDelDrug.Location = New System.Drawing.Point(790, 384)
        Me.cmdDelDrug.Name = "cmdDelDrug"
        Me.cmdDelDrug.Size = New System.Drawing.Size(41, 33)
        Me.cmdDelDrug.TabIndex = 823
        Me.cmdDelDrug.UseVisualStyleBackColor = True
        '
        'cmdAddDrug
        '
        Me.cmdAddDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddDrug.Image = My.Resources.Resources.a_add
        Me.cmdAddDrug.Location = New System.Drawing.Point(744, 384)
        Me.cmdAddDrug.Name = "cmdAddDrug"
        Me.cmdAddDrug.Size = New System.Drawing.Size(41, 33)
        Me.cmdAddDrug.TabIndex = 822
        Me.cmdAddDrug.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(697, 384)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 821
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(840, 93)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(151, 36)
        Me.cmdDataError.TabIndex = 818
        Me.cmdDataError.Text = "   ข้อมูล Error"
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(840, 54)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(151, 36)
        Me.cmdSearhFromHome.TabIndex = 817
        Me.cmdSearhFromHome.Text = "   ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(840, 14)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(151, 36)
        Me.cmdDetail.TabIndex = 816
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
        Me.PictureBox1.Location = New System.Drawing.Point(728, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 807
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.woman
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(728, 14)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 806
        Me.PictureBox2.TabStop = False
        '
        'frmDrugAllergy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdOnline)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label89)
        Me.Controls.Add(Me.txtRx_Remark)
        Me.Controls.Add(Me.cmdDelDrug)
        Me.Controls.Add(Me.cmdAddDrug)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblErrorCODE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdDataError)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDrugAllergy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลการแพ้ยา"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
