<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrugWithdraw
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugWithdraw))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdMyData = New System.Windows.Forms.Button
        Me.txtPROVIDER4 = New System.Windows.Forms.TextBox
        Me.cboPROVIDER4 = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtPROVIDER3 = New System.Windows.Forms.TextBox
        Me.cboPROVIDER3 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPROVIDER2 = New System.Windows.Forms.TextBox
        Me.cboPROVIDER2 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboCUP = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtPROVIDER = New System.Windows.Forms.TextBox
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.txtTYPE_OUT = New System.Windows.Forms.MaskedTextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.txtREMARK = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTYPE_OUT = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
        Me.txtDATE_OUT = New System.Windows.Forms.MaskedTextBox
        Me.cmdDATE_OUT = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRegNo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdSerachRegNo = New System.Windows.Forms.Button
        Me.lblRegNO = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblLot_NO = New System.Windows.Forms.Label
        Me.lblREMAIN = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblAMOUNT = New System.Windows.Forms.Label
        Me.cboLot_No = New System.Windows.Forms.ComboBox
        Me.lblDRUG_ID = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtWITHDRAW = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDNAME = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ListView8 = New System.Windows.Forms.ListView
        Me.cmdAdd2 = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdMyData)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER4)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER4)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER3)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER3)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER2)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cboCUP)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.cmdEdit)
        Me.GroupBox1.Controls.Add(Me.txtTYPE_OUT)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.txtREMARK)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboTYPE_OUT)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtDATE_OUT)
        Me.GroupBox1.Controls.Add(Me.cmdDATE_OUT)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRegNo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdSerachRegNo)
        Me.GroupBox1.Controls.Add(Me.lblRegNO)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(958, 208)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกใบเบิกยาและเวชภัณฑ์"
        '
        'cmdMyData
        '
        Me.cmdMyData.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMyData.Image = My.Resources.Resources.a_export
        Me.cmdMyData.Location = New System.Drawing.Point(319, 19)
        Me.cmdMyData.Name = "cmdMyData"
        Me.cmdMyData.Size = New System.Drawing.Size(132, 27)
        Me.cmdMyData.TabIndex = 944
        Me.cmdMyData.Text = "เบิกจากใบส่งของ"
        Me.cmdMyData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMyData.UseVisualStyleBackColor = True
        '
        'txtPROVIDER4
        '
        Me.txtPROVIDER4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER4.Location = New System.Drawing.Point(552, 137)
        Me.txtPROVIDER4.Name = "txtPROVIDER4"
        Me.txtPROVIDER4.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER4.TabIndex = 941
        Me.txtPROVIDER4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER4
        '
        Me.cboPROVIDER4.DropDownWidth = 316
        Me.cboPROVIDER4.FormattingEnabled = True
        Me.cboPROVIDER4.Location = New System.Drawing.Point(647, 137)
        Me.cboPROVIDER4.Name = "cboPROVIDER4"
        Me.cboPROVIDER4.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER4.TabIndex = 943
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(518, 140)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 17)
        Me.Label18.TabIndex = 942
        Me.Label18.Text = "ผู้รับ"
        '
        'txtPROVIDER3
        '
        Me.txtPROVIDER3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER3.Location = New System.Drawing.Point(146, 137)
        Me.txtPROVIDER3.Name = "txtPROVIDER3"
        Me.txtPROVIDER3.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER3.TabIndex = 938
        Me.txtPROVIDER3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER3
        '
        Me.cboPROVIDER3.DropDownWidth = 316
        Me.cboPROVIDER3.FormattingEnabled = True
        Me.cboPROVIDER3.Location = New System.Drawing.Point(241, 137)
        Me.cboPROVIDER3.Name = "cboPROVIDER3"
        Me.cboPROVIDER3.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER3.TabIndex = 940
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(106, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 17)
        Me.Label10.TabIndex = 939
        Me.Label10.Text = "ผู้จ่าย"
        '
        'txtPROVIDER2
        '
        Me.txtPROVIDER2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER2.Location = New System.Drawing.Point(552, 110)
        Me.txtPROVIDER2.Name = "txtPROVIDER2"
        Me.txtPROVIDER2.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER2.TabIndex = 935
        Me.txtPROVIDER2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER2
        '
        Me.cboPROVIDER2.DropDownWidth = 316
        Me.cboPROVIDER2.FormattingEnabled = True
        Me.cboPROVIDER2.Location = New System.Drawing.Point(647, 110)
        Me.cboPROVIDER2.Name = "cboPROVIDER2"
        Me.cboPROVIDER2.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER2.TabIndex = 937
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(502, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 17)
        Me.Label7.TabIndex = 936
        Me.Label7.Text = "ผู้อนุมัติ"
        '
        'cboCUP
        '
        Me.cboCUP.DropDownWidth = 316
        Me.cboCUP.FormattingEnabled = True
        Me.cboCUP.Items.AddRange(New Object() {"1 = รับจาก CUP/ซื้อเอง", "2 = รับจากการยืม", "3 = รับจากการคืน"})
        Me.cboCUP.Location = New System.Drawing.Point(550, 21)
        Me.cboCUP.Name = "cboCUP"
        Me.cboCUP.Size = New System.Drawing.Size(348, 25)
        Me.cboCUP.TabIndex = 934
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(505, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 17)
        Me.Label21.TabIndex = 933
        Me.Label21.Text = "คลังยา"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(146, 108)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER.TabIndex = 5
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(241, 108)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 898
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEdit.Image = My.Resources.Resources.a_save
        Me.cmdEdit.Location = New System.Drawing.Point(910, 169)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(41, 33)
        Me.cmdEdit.TabIndex = 7
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'txtTYPE_OUT
        '
        Me.txtTYPE_OUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPE_OUT.HidePromptOnLeave = True
        Me.txtTYPE_OUT.Location = New System.Drawing.Point(146, 79)
        Me.txtTYPE_OUT.Mask = "0"
        Me.txtTYPE_OUT.Name = "txtTYPE_OUT"
        Me.txtTYPE_OUT.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPE_OUT.TabIndex = 3
        Me.txtTYPE_OUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPE_OUT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(863, 169)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 6
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'txtREMARK
        '
        Me.txtREMARK.Location = New System.Drawing.Point(146, 169)
        Me.txtREMARK.Name = "txtREMARK"
        Me.txtREMARK.Size = New System.Drawing.Size(664, 25)
        Me.txtREMARK.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(68, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 17)
        Me.Label4.TabIndex = 896
        Me.Label4.Text = "บันทึกเพิ่มเติม"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(94, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 17)
        Me.Label1.TabIndex = 894
        Me.Label1.Text = "ผู้ขอเบิก"
        '
        'cboTYPE_OUT
        '
        Me.cboTYPE_OUT.DropDownWidth = 316
        Me.cboTYPE_OUT.FormattingEnabled = True
        Me.cboTYPE_OUT.Items.AddRange(New Object() {"1 = เข้าคลังยาภายนอก", "2 = เบิกใช้สาธารณะ", "3 = ให้ยืม", "4 = เบิกคืน"})
        Me.cboTYPE_OUT.Location = New System.Drawing.Point(194, 79)
        Me.cboTYPE_OUT.Name = "cboTYPE_OUT"
        Me.cboTYPE_OUT.Size = New System.Drawing.Size(178, 25)
        Me.cboTYPE_OUT.TabIndex = 4
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(62, 82)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 17)
        Me.Label39.TabIndex = 891
        Me.Label39.Text = "ประเภทการเบิก"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(646, 51)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker3.TabIndex = 890
        '
        'txtDATE_OUT
        '
        Me.txtDATE_OUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_OUT.Location = New System.Drawing.Point(550, 51)
        Me.txtDATE_OUT.Mask = "00/00/0000"
        Me.txtDATE_OUT.Name = "txtDATE_OUT"
        Me.txtDATE_OUT.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_OUT.TabIndex = 2
        Me.txtDATE_OUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_OUT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_OUT.ValidatingType = GetType(Date)
        '
        'cmdDATE_OUT
        '
        Me.cmdDATE_OUT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_OUT.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_OUT.Location = New System.Drawing.Point(911, 17)
        Me.cmdDATE_OUT.Name = "cmdDATE_OUT"
        Me.cmdDATE_OUT.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_OUT.TabIndex = 889
        Me.cmdDATE_OUT.UseVisualStyleBackColor = True
        Me.cmdDATE_OUT.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(498, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 17)
        Me.Label2.TabIndex = 888
        Me.Label2.Text = "วันที่เบิก"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(146, 51)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(128, 25)
        Me.txtRegNo.TabIndex = 1
        Me.txtRegNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 17)
        Me.Label3.TabIndex = 865
        Me.Label3.Text = "เลขที่ใบเบิก (กำหนดเอง)"
        '
        'cmdSerachRegNo
        '
        Me.cmdSerachRegNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSerachRegNo.Image = My.Resources.Resources.a_search
        Me.cmdSerachRegNo.Location = New System.Drawing.Point(280, 19)
        Me.cmdSerachRegNo.Name = "cmdSerachRegNo"
        Me.cmdSerachRegNo.Size = New System.Drawing.Size(33, 27)
        Me.cmdSerachRegNo.TabIndex = 863
        Me.cmdSerachRegNo.UseVisualStyleBackColor = True
        '
        'lblRegNO
        '
        Me.lblRegNO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRegNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegNO.Location = New System.Drawing.Point(146, 21)
        Me.lblRegNO.Name = "lblRegNO"
        Me.lblRegNO.Size = New System.Drawing.Size(128, 23)
        Me.lblRegNO.TabIndex = 826
        Me.lblRegNO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(79, 25)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 17)
        Me.Label28.TabIndex = 825
        Me.Label28.Text = "เลขที่ใบเบิก"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblLot_NO)
        Me.GroupBox2.Controls.Add(Me.lblREMAIN)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblAMOUNT)
        Me.GroupBox2.Controls.Add(Me.cboLot_No)
        Me.GroupBox2.Controls.Add(Me.lblDRUG_ID)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtWITHDRAW)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtDNAME)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(958, 126)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายละเอียดยาและเวชภัณฑ์ที่เบิก"
        '
        'lblLot_NO
        '
        Me.lblLot_NO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLot_NO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLot_NO.Location = New System.Drawing.Point(146, 53)
        Me.lblLot_NO.Name = "lblLot_NO"
        Me.lblLot_NO.Size = New System.Drawing.Size(141, 23)
        Me.lblLot_NO.TabIndex = 933
        Me.lblLot_NO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblREMAIN
        '
        Me.lblREMAIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblREMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREMAIN.Location = New System.Drawing.Point(848, 82)
        Me.lblREMAIN.Name = "lblREMAIN"
        Me.lblREMAIN.Size = New System.Drawing.Size(56, 23)
        Me.lblREMAIN.TabIndex = 930
        Me.lblREMAIN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(906, 87)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 17)
        Me.Label13.TabIndex = 932
        Me.Label13.Text = "หน่วย"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(796, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 17)
        Me.Label17.TabIndex = 931
        Me.Label17.Text = "คงเหลือ"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(269, 87)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 17)
        Me.Label16.TabIndex = 929
        Me.Label16.Text = "จำนวนต่อหน่วย ="
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(589, 87)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(261, 19)
        Me.Label9.TabIndex = 927
        Me.Label9.Text = "หน่วย"
        '
        'lblAMOUNT
        '
        Me.lblAMOUNT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAMOUNT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAMOUNT.Location = New System.Drawing.Point(146, 82)
        Me.lblAMOUNT.Name = "lblAMOUNT"
        Me.lblAMOUNT.Size = New System.Drawing.Size(76, 23)
        Me.lblAMOUNT.TabIndex = 899
        Me.lblAMOUNT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboLot_No
        '
        Me.cboLot_No.DropDownWidth = 316
        Me.cboLot_No.FormattingEnabled = True
        Me.cboLot_No.Location = New System.Drawing.Point(293, 54)
        Me.cboLot_No.Name = "cboLot_No"
        Me.cboLot_No.Size = New System.Drawing.Size(376, 25)
        Me.cboLot_No.TabIndex = 8
        '
        'lblDRUG_ID
        '
        Me.lblDRUG_ID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDRUG_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDRUG_ID.Location = New System.Drawing.Point(669, 25)
        Me.lblDRUG_ID.Name = "lblDRUG_ID"
        Me.lblDRUG_ID.Size = New System.Drawing.Size(231, 23)
        Me.lblDRUG_ID.TabIndex = 919
        Me.lblDRUG_ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(565, 29)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 17)
        Me.Label15.TabIndex = 918
        Me.Label15.Text = "รหัสยาและเวชภัณฑ์"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(438, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 17)
        Me.Label12.TabIndex = 912
        Me.Label12.Text = "จำนวนที่เบิก"
        '
        'txtWITHDRAW
        '
        Me.txtWITHDRAW.Location = New System.Drawing.Point(512, 84)
        Me.txtWITHDRAW.Name = "txtWITHDRAW"
        Me.txtWITHDRAW.Size = New System.Drawing.Size(76, 25)
        Me.txtWITHDRAW.TabIndex = 9
        Me.txtWITHDRAW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(228, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 17)
        Me.Label11.TabIndex = 909
        Me.Label11.Text = "หน่วย"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(84, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 17)
        Me.Label8.TabIndex = 905
        Me.Label8.Text = "จำนวนที่มี"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 17)
        Me.Label6.TabIndex = 901
        Me.Label6.Text = "เลขที่ล๊อต (Lot No.)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(43, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 17)
        Me.Label5.TabIndex = 822
        Me.Label5.Text = "ชื่อยาและเวชภัณฑ์"
        '
        'txtDNAME
        '
        Me.txtDNAME.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDNAME.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDNAME.Location = New System.Drawing.Point(146, 26)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(414, 25)
        Me.txtDNAME.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(9, 630)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 17)
        Me.Label14.TabIndex = 931
        Me.Label14.Text = "จำนวน"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 397)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(958, 227)
        Me.ListView1.TabIndex = 926
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ListView8
        '
        Me.ListView8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(158, 273)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(414, 247)
        Me.ListView8.TabIndex = 932
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'cmdAdd2
        '
        Me.cmdAdd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd2.Image = My.Resources.Resources.a_add
        Me.cmdAdd2.Location = New System.Drawing.Point(882, 358)
        Me.cmdAdd2.Name = "cmdAdd2"
        Me.cmdAdd2.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd2.TabIndex = 930
        Me.cmdAdd2.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.a_print
        Me.cmdPrint.Location = New System.Drawing.Point(882, 630)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(88, 36)
        Me.cmdPrint.TabIndex = 927
        Me.cmdPrint.Text = "พิมพ์"
        Me.cmdPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(929, 358)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 929
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(37, 652)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(114, 17)
        Me.Label25.TabIndex = 932
        Me.Label25.Text = "ลงรับคลังภายนอกแล้ว"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.YellowGreen
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.ForeColor = System.Drawing.Color.Crimson
        Me.Panel4.Location = New System.Drawing.Point(16, 652)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(16, 15)
        Me.Panel4.TabIndex = 931
        '
        'frmDrugWithdraw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 679)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ListView8)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdAdd2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdDel)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDrugWithdraw"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการเบิกยาและเวชภัณฑ์ (คลังยาภายใน)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSerachRegNo As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

End Class
