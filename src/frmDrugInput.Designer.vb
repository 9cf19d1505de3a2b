<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrugInput
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugInput))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdMyData = New System.Windows.Forms.Button()
        Me.cboCUP = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.txtTYPE_IN = New System.Windows.Forms.MaskedTextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.txtREMARK = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFROM = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTYPE_IN = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_IN = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRegNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSerachRegNo = New System.Windows.Forms.Button()
        Me.lblRegNO = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblUnitAmount = New System.Windows.Forms.Label()
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtUNIT_PRICE = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtUNIT_COST = New System.Windows.Forms.TextBox()
        Me.lblDRUG_ID = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtUNIT = New System.Windows.Forms.MaskedTextBox()
        Me.txtUNIT_PACK = New System.Windows.Forms.MaskedTextBox()
        Me.cboUNIT2 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAMOUNT_UNIT = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCOST = New System.Windows.Forms.TextBox()
        Me.cboUNIT1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAMOUNT = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtLOT_NO = New System.Windows.Forms.TextBox()
        Me.txtDATE_EXPIRED = New System.Windows.Forms.MaskedTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.cmdAdd2 = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdMyData)
        Me.GroupBox1.Controls.Add(Me.cboCUP)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.cmdEdit)
        Me.GroupBox1.Controls.Add(Me.txtTYPE_IN)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.txtREMARK)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtFROM)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboTYPE_IN)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtDATE_IN)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRegNo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdSerachRegNo)
        Me.GroupBox1.Controls.Add(Me.lblRegNO)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(958, 145)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกใบรับยาและเวชภัณฑ์"
        '
        'cmdMyData
        '
        Me.cmdMyData.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMyData.Image = My.Resources.Resources.a_mydata3
        Me.cmdMyData.Location = New System.Drawing.Point(358, 20)
        Me.cmdMyData.Name = "cmdMyData"
        Me.cmdMyData.Size = New System.Drawing.Size(85, 27)
        Me.cmdMyData.TabIndex = 899
        Me.cmdMyData.Text = "MyData"
        Me.cmdMyData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMyData.UseVisualStyleBackColor = True
        '
        'cboCUP
        '
        Me.cboCUP.DropDownWidth = 316
        Me.cboCUP.FormattingEnabled = True
        Me.cboCUP.Items.AddRange(New Object() {"1 = รับจาก CUP/ซื้อเอง", "2 = รับจากการยืม", "3 = รับจากการคืน"})
        Me.cboCUP.Location = New System.Drawing.Point(183, 51)
        Me.cboCUP.Name = "cboCUP"
        Me.cboCUP.Size = New System.Drawing.Size(337, 25)
        Me.cboCUP.TabIndex = 898
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(87, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 17)
        Me.Label21.TabIndex = 897
        Me.Label21.Text = "รับเข้าคลังยาของ"
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEdit.Image = My.Resources.Resources.a_save
        Me.cmdEdit.Location = New System.Drawing.Point(910, 98)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(41, 33)
        Me.cmdEdit.TabIndex = 7
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'txtTYPE_IN
        '
        Me.txtTYPE_IN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPE_IN.HidePromptOnLeave = True
        Me.txtTYPE_IN.Location = New System.Drawing.Point(183, 79)
        Me.txtTYPE_IN.Mask = "0"
        Me.txtTYPE_IN.Name = "txtTYPE_IN"
        Me.txtTYPE_IN.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPE_IN.TabIndex = 3
        Me.txtTYPE_IN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPE_IN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(863, 98)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 6
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'txtREMARK
        '
        Me.txtREMARK.Location = New System.Drawing.Point(183, 109)
        Me.txtREMARK.Name = "txtREMARK"
        Me.txtREMARK.Size = New System.Drawing.Size(664, 25)
        Me.txtREMARK.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(103, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 17)
        Me.Label4.TabIndex = 896
        Me.Label4.Text = "บันทึกเพิ่มเติม"
        '
        'txtFROM
        '
        Me.txtFROM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFROM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtFROM.Location = New System.Drawing.Point(584, 79)
        Me.txtFROM.Name = "txtFROM"
        Me.txtFROM.Size = New System.Drawing.Size(267, 25)
        Me.txtFROM.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(537, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 894
        Me.Label1.Text = "รับจาก"
        '
        'cboTYPE_IN
        '
        Me.cboTYPE_IN.DropDownWidth = 316
        Me.cboTYPE_IN.FormattingEnabled = True
        Me.cboTYPE_IN.Items.AddRange(New Object() {"1 = รับจาก CUP/ซื้อเอง", "2 = รับจากการยืม", "3 = รับจากการคืน"})
        Me.cboTYPE_IN.Location = New System.Drawing.Point(233, 79)
        Me.cboTYPE_IN.Name = "cboTYPE_IN"
        Me.cboTYPE_IN.Size = New System.Drawing.Size(287, 25)
        Me.cboTYPE_IN.TabIndex = 892
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(101, 82)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(76, 17)
        Me.Label39.TabIndex = 891
        Me.Label39.Text = "ประเภทการรับ"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(692, 51)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(17, 25)
        Me.DateTimePicker3.TabIndex = 890
        '
        'txtDATE_IN
        '
        Me.txtDATE_IN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_IN.Location = New System.Drawing.Point(584, 51)
        Me.txtDATE_IN.Mask = "00/00/0000"
        Me.txtDATE_IN.Name = "txtDATE_IN"
        Me.txtDATE_IN.Size = New System.Drawing.Size(102, 25)
        Me.txtDATE_IN.TabIndex = 2
        Me.txtDATE_IN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_IN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_IN.ValidatingType = GetType(Date)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(536, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 888
        Me.Label2.Text = "วันที่รับ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(584, 23)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(128, 25)
        Me.txtRegNo.TabIndex = 1
        Me.txtRegNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(505, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 17)
        Me.Label3.TabIndex = 865
        Me.Label3.Text = "เลขที่ใบลงรับ"
        '
        'cmdSerachRegNo
        '
        Me.cmdSerachRegNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSerachRegNo.Image = My.Resources.Resources.a_search
        Me.cmdSerachRegNo.Location = New System.Drawing.Point(319, 20)
        Me.cmdSerachRegNo.Name = "cmdSerachRegNo"
        Me.cmdSerachRegNo.Size = New System.Drawing.Size(33, 27)
        Me.cmdSerachRegNo.TabIndex = 863
        Me.cmdSerachRegNo.UseVisualStyleBackColor = True
        '
        'lblRegNO
        '
        Me.lblRegNO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRegNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegNO.Location = New System.Drawing.Point(183, 22)
        Me.lblRegNO.Name = "lblRegNO"
        Me.lblRegNO.Size = New System.Drawing.Size(128, 23)
        Me.lblRegNO.TabIndex = 826
        Me.lblRegNO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(118, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(59, 17)
        Me.Label28.TabIndex = 825
        Me.Label28.Text = "เลขที่ลงรับ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblUnitAmount)
        Me.GroupBox2.Controls.Add(Me.lblTotalAmount)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtUNIT_PRICE)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtUNIT_COST)
        Me.GroupBox2.Controls.Add(Me.lblDRUG_ID)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtUNIT)
        Me.GroupBox2.Controls.Add(Me.txtUNIT_PACK)
        Me.GroupBox2.Controls.Add(Me.cboUNIT2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtAMOUNT_UNIT)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtCOST)
        Me.GroupBox2.Controls.Add(Me.cboUNIT1)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtAMOUNT)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.txtLOT_NO)
        Me.GroupBox2.Controls.Add(Me.txtDATE_EXPIRED)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtDNAME)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 163)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(958, 175)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายละเอียดยาและเวชภัณฑ์"
        '
        'lblUnitAmount
        '
        Me.lblUnitAmount.AutoSize = True
        Me.lblUnitAmount.Location = New System.Drawing.Point(847, 116)
        Me.lblUnitAmount.Name = "lblUnitAmount"
        Me.lblUnitAmount.Size = New System.Drawing.Size(37, 17)
        Me.lblUnitAmount.TabIndex = 929
        Me.lblUnitAmount.Text = "หน่วย"
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTotalAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalAmount.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTotalAmount.Location = New System.Drawing.Point(751, 112)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(90, 23)
        Me.lblTotalAmount.TabIndex = 928
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(646, 116)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(99, 17)
        Me.Label23.TabIndex = 927
        Me.Label23.Text = "จำนวนที่รับทั้งหมด"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(531, 147)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 17)
        Me.Label18.TabIndex = 925
        Me.Label18.Text = "บาท "
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(350, 145)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 17)
        Me.Label19.TabIndex = 924
        Me.Label19.Text = "ราคาขายต่อหน่วย"
        '
        'txtUNIT_PRICE
        '
        Me.txtUNIT_PRICE.Location = New System.Drawing.Point(449, 142)
        Me.txtUNIT_PRICE.Name = "txtUNIT_PRICE"
        Me.txtUNIT_PRICE.Size = New System.Drawing.Size(76, 25)
        Me.txtUNIT_PRICE.TabIndex = 923
        Me.txtUNIT_PRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(279, 145)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 17)
        Me.Label16.TabIndex = 922
        Me.Label16.Text = "บาท "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(88, 145)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 17)
        Me.Label17.TabIndex = 921
        Me.Label17.Text = "ราคาทุนต่อหน่วย"
        '
        'txtUNIT_COST
        '
        Me.txtUNIT_COST.Location = New System.Drawing.Point(187, 141)
        Me.txtUNIT_COST.Name = "txtUNIT_COST"
        Me.txtUNIT_COST.Size = New System.Drawing.Size(76, 25)
        Me.txtUNIT_COST.TabIndex = 920
        Me.txtUNIT_COST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDRUG_ID
        '
        Me.lblDRUG_ID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDRUG_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDRUG_ID.Location = New System.Drawing.Point(710, 25)
        Me.lblDRUG_ID.Name = "lblDRUG_ID"
        Me.lblDRUG_ID.Size = New System.Drawing.Size(185, 23)
        Me.lblDRUG_ID.TabIndex = 919
        Me.lblDRUG_ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(606, 29)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 17)
        Me.Label15.TabIndex = 918
        Me.Label15.Text = "รหัสยาและเวชภัณฑ์"
        '
        'txtUNIT
        '
        Me.txtUNIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtUNIT.HidePromptOnLeave = True
        Me.txtUNIT.Location = New System.Drawing.Point(449, 84)
        Me.txtUNIT.Mask = "000"
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(40, 25)
        Me.txtUNIT.TabIndex = 12
        Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtUNIT_PACK
        '
        Me.txtUNIT_PACK.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtUNIT_PACK.HidePromptOnLeave = True
        Me.txtUNIT_PACK.Location = New System.Drawing.Point(449, 113)
        Me.txtUNIT_PACK.Mask = "000"
        Me.txtUNIT_PACK.Name = "txtUNIT_PACK"
        Me.txtUNIT_PACK.Size = New System.Drawing.Size(40, 25)
        Me.txtUNIT_PACK.TabIndex = 15
        Me.txtUNIT_PACK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT_PACK.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboUNIT2
        '
        Me.cboUNIT2.DropDownWidth = 140
        Me.cboUNIT2.FormattingEnabled = True
        Me.cboUNIT2.Location = New System.Drawing.Point(495, 113)
        Me.cboUNIT2.Name = "cboUNIT2"
        Me.cboUNIT2.Size = New System.Drawing.Size(131, 25)
        Me.cboUNIT2.TabIndex = 914
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(285, 119)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(161, 17)
        Me.Label13.TabIndex = 913
        Me.Label13.Text = "หน่วยนับที่ใช้ในคลังยาภายนอก"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(168, 17)
        Me.Label12.TabIndex = 912
        Me.Label12.Text = "จำนวนหน่วยนับใน 1 หน่วยบรรจุ"
        '
        'txtAMOUNT_UNIT
        '
        Me.txtAMOUNT_UNIT.Location = New System.Drawing.Point(187, 113)
        Me.txtAMOUNT_UNIT.Name = "txtAMOUNT_UNIT"
        Me.txtAMOUNT_UNIT.Size = New System.Drawing.Size(76, 25)
        Me.txtAMOUNT_UNIT.TabIndex = 14
        Me.txtAMOUNT_UNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(847, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 17)
        Me.Label10.TabIndex = 910
        Me.Label10.Text = "บาท "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(672, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 17)
        Me.Label11.TabIndex = 909
        Me.Label11.Text = "ราคาต่อหน่วย"
        '
        'txtCOST
        '
        Me.txtCOST.Location = New System.Drawing.Point(751, 84)
        Me.txtCOST.Name = "txtCOST"
        Me.txtCOST.Size = New System.Drawing.Size(90, 25)
        Me.txtCOST.TabIndex = 13
        Me.txtCOST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboUNIT1
        '
        Me.cboUNIT1.DropDownWidth = 140
        Me.cboUNIT1.FormattingEnabled = True
        Me.cboUNIT1.Location = New System.Drawing.Point(495, 83)
        Me.cboUNIT1.Name = "cboUNIT1"
        Me.cboUNIT1.Size = New System.Drawing.Size(131, 25)
        Me.cboUNIT1.TabIndex = 907
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(383, 87)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 17)
        Me.Label9.TabIndex = 906
        Me.Label9.Text = "หน่วยบรรจุ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(124, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 17)
        Me.Label8.TabIndex = 905
        Me.Label8.Text = "จำนวนรับ"
        '
        'txtAMOUNT
        '
        Me.txtAMOUNT.Location = New System.Drawing.Point(187, 84)
        Me.txtAMOUNT.Name = "txtAMOUNT"
        Me.txtAMOUNT.Size = New System.Drawing.Size(76, 25)
        Me.txtAMOUNT.TabIndex = 11
        Me.txtAMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(581, 55)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 25)
        Me.DateTimePicker1.TabIndex = 903
        '
        'txtLOT_NO
        '
        Me.txtLOT_NO.Location = New System.Drawing.Point(187, 55)
        Me.txtLOT_NO.Name = "txtLOT_NO"
        Me.txtLOT_NO.Size = New System.Drawing.Size(196, 25)
        Me.txtLOT_NO.TabIndex = 9
        Me.txtLOT_NO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDATE_EXPIRED
        '
        Me.txtDATE_EXPIRED.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_EXPIRED.Location = New System.Drawing.Point(485, 55)
        Me.txtDATE_EXPIRED.Mask = "00/00/0000"
        Me.txtDATE_EXPIRED.Name = "txtDATE_EXPIRED"
        Me.txtDATE_EXPIRED.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_EXPIRED.TabIndex = 10
        Me.txtDATE_EXPIRED.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_EXPIRED.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_EXPIRED.ValidatingType = GetType(Date)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(70, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 17)
        Me.Label6.TabIndex = 901
        Me.Label6.Text = "เลขที่ล๊อต (Lot No.)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(408, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 17)
        Me.Label7.TabIndex = 901
        Me.Label7.Text = "วันที่หมดอายุ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(81, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 17)
        Me.Label5.TabIndex = 822
        Me.Label5.Text = "ชื่อยาและเวชภัณฑ์"
        '
        'txtDNAME
        '
        Me.txtDNAME.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDNAME.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDNAME.Location = New System.Drawing.Point(187, 26)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(414, 25)
        Me.txtDNAME.TabIndex = 8
        '
        'ListView8
        '
        Me.ListView8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(199, 211)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(414, 247)
        Me.ListView8.TabIndex = 920
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 382)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(958, 247)
        Me.ListView1.TabIndex = 813
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(9, 635)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 17)
        Me.Label14.TabIndex = 922
        Me.Label14.Text = "จำนวน"
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(37, 656)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 17)
        Me.Label25.TabIndex = 934
        Me.Label25.Text = "มีการเบิกจ่่ายแล้ว"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.YellowGreen
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.ForeColor = System.Drawing.Color.Crimson
        Me.Panel4.Location = New System.Drawing.Point(16, 656)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(16, 15)
        Me.Panel4.TabIndex = 933
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(155, 656)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 17)
        Me.Label20.TabIndex = 936
        Me.Label20.Text = "หมดแล้ว"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.LightPink
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.ForeColor = System.Drawing.Color.Crimson
        Me.Panel1.Location = New System.Drawing.Point(134, 656)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 15)
        Me.Panel1.TabIndex = 935
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(12, 359)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(82, 21)
        Me.RadioButton1.TabIndex = 937
        Me.RadioButton1.Text = "เรียงตามชื่อ"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(100, 359)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(202, 21)
        Me.RadioButton2.TabIndex = 938
        Me.RadioButton2.Text = "เรียงตามลำดับการบันทึก (ก่อน-หลัง)"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(310, 359)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(202, 21)
        Me.RadioButton3.TabIndex = 939
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "เรียงตามลำดับการบันทึก (หลัง-ก่อน)"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'cmdAdd2
        '
        Me.cmdAdd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd2.Image = My.Resources.Resources.a_add
        Me.cmdAdd2.Location = New System.Drawing.Point(875, 344)
        Me.cmdAdd2.Name = "cmdAdd2"
        Me.cmdAdd2.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd2.TabIndex = 919
        Me.cmdAdd2.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.a_print
        Me.cmdPrint.Location = New System.Drawing.Point(829, 635)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(134, 36)
        Me.cmdPrint.TabIndex = 831
        Me.cmdPrint.Text = "พิมพ์"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(829, 344)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 917
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(922, 344)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 918
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'frmDrugInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 679)
        Me.Controls.Add(Me.ListView8)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmdAdd2)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDrugInput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการรับยาและเวชภัณฑ์ (คลังยาภายใน)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTYPE_IN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents txtREMARK As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTYPE_IN As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRegNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSerachRegNo As System.Windows.Forms.Button
    Friend WithEvents lblRegNO As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblDRUG_ID As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUNIT_PACK As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAMOUNT_UNIT As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCOST As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtLOT_NO As System.Windows.Forms.TextBox
    Friend WithEvents txtDATE_EXPIRED As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button

End Class
