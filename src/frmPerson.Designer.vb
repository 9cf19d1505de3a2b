Partial Class frmPerson
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkExpand As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents chkError As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtHouseSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch1 As System.Windows.Forms.Button
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdAddPerson As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblHN As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblPID As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboPrename As System.Windows.Forms.ComboBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPrename As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cldBirth As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBirth As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSex As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboSEX As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNATION As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboNATION As System.Windows.Forms.ComboBox
    Friend WithEvents txtOCCUPATION_NEW As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboOCCUPATION_NEW As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboTYPEAREA As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtTYPEAREA As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdAddPerson2 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtEDUCATION As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboEDUCATION As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPerson))
        Me.txtHouseSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch1 = New System.Windows.Forms.Button()
        Me.chkError = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.cmdAddPerson = New System.Windows.Forms.Button()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdAddPerson2 = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.lblHN = New System.Windows.Forms.Label()
        Me.lblPID = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.cboPrename = New System.Windows.Forms.ComboBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPrename = New System.Windows.Forms.MaskedTextBox()
        Me.cldBirth = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtBirth = New System.Windows.Forms.MaskedTextBox()
        Me.txtSex = New System.Windows.Forms.MaskedTextBox()
        Me.cboSEX = New System.Windows.Forms.ComboBox()
        Me.txtNATION = New System.Windows.Forms.MaskedTextBox()
        Me.cboNATION = New System.Windows.Forms.ComboBox()
        Me.txtOCCUPATION_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboOCCUPATION_NEW = New System.Windows.Forms.ComboBox()
        Me.cboTYPEAREA = New System.Windows.Forms.ComboBox()
        Me.txtTYPEAREA = New System.Windows.Forms.MaskedTextBox()
        Me.txtEDUCATION = New System.Windows.Forms.MaskedTextBox()
        Me.cboEDUCATION = New System.Windows.Forms.ComboBox()
        Me.txtRELIGION = New System.Windows.Forms.MaskedTextBox()
        Me.cboRELIGION = New System.Windows.Forms.ComboBox()
        Me.lblCIDError = New System.Windows.Forms.Label()
        Me.chkNoCID = New System.Windows.Forms.CheckBox()
        Me.chkHN = New System.Windows.Forms.CheckBox()
        Me.txtRACE = New System.Windows.Forms.MaskedTextBox()
        Me.cboRACE = New System.Windows.Forms.ComboBox()
        Me.txtMSTATUS = New System.Windows.Forms.MaskedTextBox()
        Me.cboMSTATUS = New System.Windows.Forms.ComboBox()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHouseSearch
        '
        Me.txtHouseSearch.Location = New System.Drawing.Point(104, 6)
        Me.txtHouseSearch.Name = "txtHouseSearch"
        Me.txtHouseSearch.Size = New System.Drawing.Size(136, 25)
        Me.txtHouseSearch.TabIndex = 0
        '
        'cmdSearch1
        '
        Me.cmdSearch1.Location = New System.Drawing.Point(246, 6)
        Me.cmdSearch1.Name = "cmdSearch1"
        Me.cmdSearch1.Size = New System.Drawing.Size(110, 27)
        Me.cmdSearch1.TabIndex = 1
        Me.cmdSearch1.Text = "ค้นหา"
        Me.cmdSearch1.UseVisualStyleBackColor = True
        '
        'chkError
        '
        Me.chkError.Location = New System.Drawing.Point(486, 6)
        Me.chkError.Name = "chkError"
        Me.chkError.Size = New System.Drawing.Size(230, 24)
        Me.chkError.TabIndex = 2
        Me.chkError.Text = "แสดงเฉพาะที่ผิดพลาด"
        Me.chkError.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(726, 6)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(230, 24)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "รายชื่อ"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Checked = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(6, 37)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(230, 24)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.Text = "รูปภาพ"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(246, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 22)
        Me.Label1.TabIndex = 5
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(6, 65)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(988, 160)
        Me.TreeView1.TabIndex = 6
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 229)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 160)
        Me.ListView1.TabIndex = 7
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 393)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 22)
        Me.Label5.TabIndex = 8
        '
        'lblUpdate
        '
        Me.lblUpdate.Location = New System.Drawing.Point(246, 393)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(230, 22)
        Me.lblUpdate.TabIndex = 9
        '
        'cmdAddPerson
        '
        Me.cmdAddPerson.Location = New System.Drawing.Point(486, 393)
        Me.cmdAddPerson.Name = "cmdAddPerson"
        Me.cmdAddPerson.Size = New System.Drawing.Size(110, 27)
        Me.cmdAddPerson.TabIndex = 10
        Me.cmdAddPerson.Text = "เพิ่มคนในบ้าน"
        Me.cmdAddPerson.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Location = New System.Drawing.Point(726, 393)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport2.TabIndex = 11
        Me.cmdPrintReport2.Text = "พิมพ์แฟ้มครอบครัว"
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 424)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(988, 160)
        Me.ListView2.TabIndex = 12
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(6, 588)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(988, 120)
        Me.Panel5.TabIndex = 13
        Me.Panel5.AutoScroll = True
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(104, 712)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(136, 25)
        Me.TextBox1.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPID)
        Me.GroupBox1.Controls.Add(Me.lblHN)
        Me.GroupBox1.Controls.Add(Me.chkHN)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkNoCID)
        Me.GroupBox1.Controls.Add(Me.lblCIDError)
        Me.GroupBox1.Controls.Add(Me.txtPrename)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboPrename)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtSex)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cboSEX)
        Me.GroupBox1.Controls.Add(Me.txtBirth)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cldBirth)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.txtNATION)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboNATION)
        Me.GroupBox1.Controls.Add(Me.txtRACE)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboRACE)
        Me.GroupBox1.Controls.Add(Me.txtRELIGION)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboRELIGION)
        Me.GroupBox1.Controls.Add(Me.txtEDUCATION)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cboEDUCATION)
        Me.GroupBox1.Controls.Add(Me.txtOCCUPATION_NEW)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cboOCCUPATION_NEW)
        Me.GroupBox1.Controls.Add(Me.txtMSTATUS)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.cboMSTATUS)
        Me.GroupBox1.Controls.Add(Me.txtTYPEAREA)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.cboTYPEAREA)
        Me.GroupBox1.Controls.Add(Me.lblErrorCode)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 743)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 276)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.Text = "ข้อมูลบุคคล"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(6, 1023)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdAddPerson2
        '
        Me.cmdAddPerson2.Location = New System.Drawing.Point(246, 1023)
        Me.cmdAddPerson2.Name = "cmdAddPerson2"
        Me.cmdAddPerson2.Size = New System.Drawing.Size(110, 27)
        Me.cmdAddPerson2.TabIndex = 17
        Me.cmdAddPerson2.Text = "เพิ่มข้อมูล"
        Me.cmdAddPerson2.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Location = New System.Drawing.Point(486, 1023)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(110, 27)
        Me.cmdDetail.TabIndex = 18
        Me.cmdDetail.Text = "รายละเอียด"
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        '
        'ImageList1
        '
        '
        'txtCID
        '
        Me.txtCID.Location = New System.Drawing.Point(824, 22)
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(136, 25)
        Me.txtCID.TabIndex = 19
        Me.txtCID.Mask = "0000000000000"
        '
        'lblHN
        '
        Me.lblHN.Location = New System.Drawing.Point(246, 22)
        Me.lblHN.Name = "lblHN"
        Me.lblHN.Size = New System.Drawing.Size(230, 22)
        Me.lblHN.TabIndex = 20
        '
        'lblPID
        '
        Me.lblPID.Location = New System.Drawing.Point(6, 22)
        Me.lblPID.Name = "lblPID"
        Me.lblPID.Size = New System.Drawing.Size(230, 22)
        Me.lblPID.TabIndex = 21
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(344, 84)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(136, 25)
        Me.txtLName.TabIndex = 22
        '
        'cboPrename
        '
        Me.cboPrename.Location = New System.Drawing.Point(648, 53)
        Me.cboPrename.Name = "cboPrename"
        Me.cboPrename.Size = New System.Drawing.Size(312, 25)
        Me.cboPrename.TabIndex = 23
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(104, 84)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 25)
        Me.txtName.TabIndex = 24
        '
        'txtPrename
        '
        Me.txtPrename.Location = New System.Drawing.Point(584, 53)
        Me.txtPrename.Name = "txtPrename"
        Me.txtPrename.Size = New System.Drawing.Size(60, 25)
        Me.txtPrename.TabIndex = 25
        '
        'cldBirth
        '
        Me.cldBirth.Location = New System.Drawing.Point(210, 115)
        Me.cldBirth.Name = "cldBirth"
        Me.cldBirth.Size = New System.Drawing.Size(30, 25)
        Me.cldBirth.TabIndex = 26
        Me.cldBirth.Text = "..."
        Me.cldBirth.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(244, 115)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 27
        '
        'txtBirth
        '
        Me.txtBirth.Location = New System.Drawing.Point(104, 115)
        Me.txtBirth.Name = "txtBirth"
        Me.txtBirth.Size = New System.Drawing.Size(102, 25)
        Me.txtBirth.TabIndex = 28
        Me.txtBirth.Mask = "00/00/0000"
        Me.txtBirth.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtBirth.ValidatingType = GetType(Date)
        '
        'txtSex
        '
        Me.txtSex.Location = New System.Drawing.Point(584, 84)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(60, 25)
        Me.txtSex.TabIndex = 29
        '
        'cboSEX
        '
        Me.cboSEX.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboSEX.Location = New System.Drawing.Point(648, 84)
        Me.cboSEX.Name = "cboSEX"
        Me.cboSEX.Size = New System.Drawing.Size(312, 25)
        Me.cboSEX.TabIndex = 30
        '
        'txtNATION
        '
        Me.txtNATION.Location = New System.Drawing.Point(344, 115)
        Me.txtNATION.Name = "txtNATION"
        Me.txtNATION.Size = New System.Drawing.Size(60, 25)
        Me.txtNATION.TabIndex = 31
        '
        'cboNATION
        '
        Me.cboNATION.Location = New System.Drawing.Point(408, 115)
        Me.cboNATION.Name = "cboNATION"
        Me.cboNATION.Size = New System.Drawing.Size(312, 25)
        Me.cboNATION.TabIndex = 32
        '
        'txtOCCUPATION_NEW
        '
        Me.txtOCCUPATION_NEW.Location = New System.Drawing.Point(584, 177)
        Me.txtOCCUPATION_NEW.Name = "txtOCCUPATION_NEW"
        Me.txtOCCUPATION_NEW.Size = New System.Drawing.Size(60, 25)
        Me.txtOCCUPATION_NEW.TabIndex = 33
        '
        'cboOCCUPATION_NEW
        '
        Me.cboOCCUPATION_NEW.Location = New System.Drawing.Point(648, 177)
        Me.cboOCCUPATION_NEW.Name = "cboOCCUPATION_NEW"
        Me.cboOCCUPATION_NEW.Size = New System.Drawing.Size(312, 25)
        Me.cboOCCUPATION_NEW.TabIndex = 34
        '
        'cboTYPEAREA
        '
        Me.cboTYPEAREA.Location = New System.Drawing.Point(648, 208)
        Me.cboTYPEAREA.Name = "cboTYPEAREA"
        Me.cboTYPEAREA.Size = New System.Drawing.Size(312, 25)
        Me.cboTYPEAREA.TabIndex = 35
        '
        'txtTYPEAREA
        '
        Me.txtTYPEAREA.Location = New System.Drawing.Point(584, 208)
        Me.txtTYPEAREA.Name = "txtTYPEAREA"
        Me.txtTYPEAREA.Size = New System.Drawing.Size(60, 25)
        Me.txtTYPEAREA.TabIndex = 36
        '
        'txtEDUCATION
        '
        Me.txtEDUCATION.Location = New System.Drawing.Point(104, 177)
        Me.txtEDUCATION.Name = "txtEDUCATION"
        Me.txtEDUCATION.Size = New System.Drawing.Size(60, 25)
        Me.txtEDUCATION.TabIndex = 37
        '
        'cboEDUCATION
        '
        Me.cboEDUCATION.Location = New System.Drawing.Point(168, 177)
        Me.cboEDUCATION.Name = "cboEDUCATION"
        Me.cboEDUCATION.Size = New System.Drawing.Size(312, 25)
        Me.cboEDUCATION.TabIndex = 38
        '
        'txtRELIGION
        '
        Me.txtRELIGION.Location = New System.Drawing.Point(584, 146)
        Me.txtRELIGION.Name = "txtRELIGION"
        Me.txtRELIGION.Size = New System.Drawing.Size(60, 25)
        Me.txtRELIGION.TabIndex = 39
        '
        'cboRELIGION
        '
        Me.cboRELIGION.Location = New System.Drawing.Point(648, 146)
        Me.cboRELIGION.Name = "cboRELIGION"
        Me.cboRELIGION.Size = New System.Drawing.Size(312, 25)
        Me.cboRELIGION.TabIndex = 40
        '
        'lblCIDError
        '
        Me.lblCIDError.Location = New System.Drawing.Point(246, 53)
        Me.lblCIDError.Name = "lblCIDError"
        Me.lblCIDError.Size = New System.Drawing.Size(230, 22)
        Me.lblCIDError.TabIndex = 41
        '
        'chkNoCID
        '
        Me.chkNoCID.Location = New System.Drawing.Point(6, 53)
        Me.chkNoCID.Name = "chkNoCID"
        Me.chkNoCID.Size = New System.Drawing.Size(230, 24)
        Me.chkNoCID.TabIndex = 42
        Me.chkNoCID.Text = "ไม่มีเลขประชาชน"
        Me.chkNoCID.UseVisualStyleBackColor = True
        '
        'chkHN
        '
        Me.chkHN.Location = New System.Drawing.Point(486, 22)
        Me.chkHN.Name = "chkHN"
        Me.chkHN.Size = New System.Drawing.Size(230, 24)
        Me.chkHN.TabIndex = 43
        Me.chkHN.Text = "สร้าง HN ใหม่"
        Me.chkHN.UseVisualStyleBackColor = True
        '
        'txtRACE
        '
        Me.txtRACE.Location = New System.Drawing.Point(104, 146)
        Me.txtRACE.Name = "txtRACE"
        Me.txtRACE.Size = New System.Drawing.Size(60, 25)
        Me.txtRACE.TabIndex = 44
        '
        'cboRACE
        '
        Me.cboRACE.Location = New System.Drawing.Point(168, 146)
        Me.cboRACE.Name = "cboRACE"
        Me.cboRACE.Size = New System.Drawing.Size(312, 25)
        Me.cboRACE.TabIndex = 45
        '
        'txtMSTATUS
        '
        Me.txtMSTATUS.Location = New System.Drawing.Point(104, 208)
        Me.txtMSTATUS.Name = "txtMSTATUS"
        Me.txtMSTATUS.Size = New System.Drawing.Size(60, 25)
        Me.txtMSTATUS.TabIndex = 46
        '
        'cboMSTATUS
        '
        Me.cboMSTATUS.Items.AddRange(New Object() {"1 : โสด", "2 : คู่", "3 : ม่าย", "4 : หย่า", "5 : แยกกันอยู่", "6 : สมณะ", "9 : ไม่ทราบ"})
        Me.cboMSTATUS.Location = New System.Drawing.Point(168, 208)
        Me.cboMSTATUS.Name = "cboMSTATUS"
        Me.cboMSTATUS.Size = New System.Drawing.Size(312, 25)
        Me.cboMSTATUS.TabIndex = 47
        '
        'cmdDataError
        '
        Me.cmdDataError.Location = New System.Drawing.Point(486, 37)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(110, 27)
        Me.cmdDataError.TabIndex = 48
        Me.cmdDataError.Text = "ข้อผิดพลาด"
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'lblErrorCode
        '
        Me.lblErrorCode.Location = New System.Drawing.Point(6, 239)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.Size = New System.Drawing.Size(230, 22)
        Me.lblErrorCode.TabIndex = 49
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 50
        Me.Label2.AutoSize = True
        Me.Label2.Text = "ค้นหาบ้าน"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 716)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 51
        Me.Label3.AutoSize = True
        Me.Label3.Text = "รูป"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(726, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 52
        Me.Label4.AutoSize = True
        Me.Label4.Text = "เลขประชาชน"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(486, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 53
        Me.Label10.AutoSize = True
        Me.Label10.Text = "คำนำหน้า"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 17)
        Me.Label25.TabIndex = 54
        Me.Label25.AutoSize = True
        Me.Label25.Text = "ชื่อ"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(246, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 55
        Me.Label6.AutoSize = True
        Me.Label6.Text = "นามสกุล"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(486, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 56
        Me.Label7.AutoSize = True
        Me.Label7.Text = "เพศ"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 57
        Me.Label8.AutoSize = True
        Me.Label8.Text = "วันเกิด"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(246, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 58
        Me.Label9.AutoSize = True
        Me.Label9.Text = "สัญชาติ"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 150)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 17)
        Me.Label11.TabIndex = 59
        Me.Label11.AutoSize = True
        Me.Label11.Text = "เชื้อชาติ"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(486, 150)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 60
        Me.Label12.AutoSize = True
        Me.Label12.Text = "ศาสนา"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 181)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 61
        Me.Label13.AutoSize = True
        Me.Label13.Text = "การศึกษา"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(486, 181)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 62
        Me.Label14.AutoSize = True
        Me.Label14.Text = "อาชีพ"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 212)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 17)
        Me.Label30.TabIndex = 63
        Me.Label30.AutoSize = True
        Me.Label30.Text = "สถานะสมรส"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(486, 212)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 17)
        Me.Label15.TabIndex = 64
        Me.Label15.AutoSize = True
        Me.Label15.Text = "สถานะบุคคล"
        '
        'frmPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.txtHouseSearch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch1)
        Me.Controls.Add(Me.chkError)
        Me.Controls.Add(Me.cmdDataError)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.cmdAddPerson)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdAddPerson2)
        Me.Controls.Add(Me.cmdDetail)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPerson"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลบุคคล"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
